' Sets up the membership report form: init runs a fixed sequence of setup calls once, and
' initCombo fills the lookup dropdowns from master tables over conMember. initCombo fills all ten
' lists when called with no message. Given a tag message, it refills only the matching list, so
' the same routine serves first load and single-list reloads.
#Region "Imports"

Imports System.Data.SqlClient

Imports System.Security.Cryptography
Imports System.Text.UnicodeEncoding

Imports System.String
Imports MembershipManagement.clsMain.Enums

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.ReportSource.ReportSourceBase
Imports CrystalDecisions.ReportSource.ReportDocumentBase

#End Region

Partial Public Class frmMemberShipReport
   Inherits System.Windows.Forms.Form
   Implements IObserver

#Region "Variables"        '*****************************************************************************

#End Region
#Region "Procedures"
#Region "Form Procedures"

   ''' <summary>
   ''' Runs each setup step once in this order, with the combos filled just before refreshForm,
   ''' which comes last.
   ''' </summary>
   Private Sub init()

      initForm()
      customok()

      listLoad()
      dtMembSMSColAdd()
      dsColAdd()
      initCombo()
      refreshForm()


   End Sub
   Private Sub initForm()

      Call showTitleIcon(Me)

   End Sub
   ''' <summary>
   ''' An empty wMsg, the default, matches every If and reloads all ten lists. A tag reloads only
   ''' its own list; for example, "&lt;CASTE&gt;" reloads just cboCaste from CasteMaster. A tag that
   ''' matches none of the ten changes nothing.
   ''' </summary>
   Private Sub initCombo(Optional ByVal wMsg As String = "")


      If wMsg = "<AREA>" Or wMsg = "" Then
         ' Each call passes the id column, display column, master table, target control and
         ' conMember. Every call uses the same flag arguments and the same "Asc" value, so only
         ' the names differ between lists.
         ucbofillAdvanced("AreaId", "Area", "AreaMaster", Me.cboArea, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<DISTRICT>" Or wMsg = "" Then
         ucbofillAdvanced("DistrictId", "District", "DistrictMaster", Me.cboDistrict, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<BLOODGROUP>" Or wMsg = "" Then
         ucbofillAdvanced("BloodGroupId", "BloodGroup", "BloodGroupMaster", Me.cboBloodGroup, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<MARITALSTATUS>" Or wMsg = "" Then
         ucbofillAdvanced("MaritalStatusId", "MaritalStatus", "MaritalStatusMaster", Me.cboMaritalstatus, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<RELIGION>" Or wMsg = "" Then
         ucbofillAdvanced("ReligionId", "Religion", "ReligionMaster", Me.cboReligion, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<CASTE>" Or wMsg = "" Then
         ucbofillAdvanced("CasteId", "Caste", "CasteMaster", Me.cboCaste, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<MEMBERTYPE>" Or wMsg = "" Then
         ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", Me.cboMemberType, conMember, True, True, False, False, "''", "Asc")
      End If
      ' The three Information lists fill ddl controls instead of cbo controls, but go through the
      ' same routine with the same arguments.
      If wMsg = "<INFORMATION1>" Or wMsg = "" Then
         ucbofillAdvanced("Information1Id", "Information1", "Information1Master", Me.ddlInformation1, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<INFORMATION2>" Or wMsg = "" Then
         ucbofillAdvanced("Information2Id", "Information2", "Information2Master", Me.ddlInformation2, conMember, True, True, False, False, "''", "Asc")
      End If
      If wMsg = "<INFORMATION3>" Or wMsg = "" Then
         ucbofillAdvanced("Information3Id", "Information3", "Information3Master", Me.ddlInformation3, conMember, True, True, False, False, "''", "Asc")
      End If
   End Sub

#End Region 'Form Procedures    *****************************************************************************
#End Region 'Procedures     *****************************************************************************

End Class
