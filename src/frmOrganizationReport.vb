' Declares the controls, fixed column positions and per-instance state of a member report form,
' which also keeps filter selections and the counters and flags used when sending SMS or email.
' Fields are created with the form instance, and the constructor then calls InitializeComponent.
' Dispose releases the component container before handing off to the base form's cleanup.
Imports System.IO
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrganizationReport
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and the binding follows the
    ''' field if the control object is replaced.
    ''' </summary>
    Friend WithEvents lnkSMSBal As System.Windows.Forms.LinkLabel
    Friend WithEvents tblFormatSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents grpOccassionalMsgs As System.Windows.Forms.GroupBox
    Friend WithEvents TbpSendSMS As System.Windows.Forms.TabPage
    Friend WithEvents tbSendSms As System.Windows.Forms.TabControl
    Friend WithEvents dgvMember As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents pnlCustom1 As System.Windows.Forms.Panel
    Friend WithEvents chkCustomSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnCustomCancel As System.Windows.Forms.Button
    Friend WithEvents btnCustomOK As System.Windows.Forms.Button
    Friend WithEvents lstCustom As System.Windows.Forms.ListView
    Friend WithEvents rbEmail As System.Windows.Forms.RadioButton
    Friend WithEvents rbSms As System.Windows.Forms.RadioButton

#Region "Constants"
    ''' <summary>
    ''' Byte constants run 0 through 11 without gaps or repeats, so there are twelve positions, from
    ''' cxCheckBox at 0 to cxPhone at 11. Adding one means keeping each value distinct.
    ''' </summary>
    Private Const cxCheckBox As Byte = 0
    Private Const cxMemberId As Byte = 1
    Private Const cxSlNo As Byte = 2
    Private Const cxMemberName As Byte = 3
    Private Const cxMembershipNo As Byte = 4
    Private Const cxInfo4 As Byte = 5
    Private Const cxInfo5 As Byte = 6
    Private Const cxInfo6 As Byte = 7
    Private Const cxAddress As Byte = 8
    Private Const cxMobileNo As Byte = 9
    Private Const cxEmailId As Byte = 10
    Private Const cxPhone As Byte = 11
#End Region

#Region "Class level Variables"


    ''' <summary>
    ''' Built once per form instance, so its contents persist between uses while the form stays
    ''' open.
    ''' </summary>
    Dim dsCustom As New DataSet
    ''' <summary>
    ''' The upper bound starts at 50 (51 integers); customOKk enlarges it for a longer list.
    ''' </summary>
    Dim strarray(50) As Integer
    Dim index As Integer
    Dim arrayId As Array
    Dim cmbString As String
    Dim clscustomarray As New clsCustomArray

    Dim chkLod As Integer
    Dim ctrl As ComboBox
    '-------------------------------------------------------------
    Dim flagload As Integer  'Added fro columns change in report
    ''' <summary>
    ''' Public, so code outside the form can read or fill it directly.
    ''' </summary>
    Public dtMember As New DataTable
    ''' <summary>
    ''' Each of these nine options starts as the text "NO" rather than a Boolean, so any test on
    ''' them compares strings.
    ''' </summary>
    Public strMobile As String = "NO"
    Public strResPh As String = "NO"
    Public strOfficePh As String = "NO"
    Public strPermanentAddr As String = "NO"
    Public strPresentAddr As String = "NO"
    Public strOfficeAddr As String = "NO"
    Public strInfo4 As String = "NO"
    Public strInfo5 As String = "NO"
    Public strInfo6 As String = "NO"

    Private smsOption As String
    '------------------Added on Jan 18-----------------
    '--added to enable SMS sending for occasional messages
    Private clsSMSPack As New clsSMSPack
    Private clsDataset As New clsDataset
    Private msgString As String     'variables used for sms
    Private fStr As String
    Private eStr As String
    Private msgStrg As String
    ''' <summary>
    ''' Declared with upper bound 1, so it holds two integers, at indices 0 and 1.
    ''' </summary>
    Private cntArray(1) As Integer
    ''' <summary>
    ''' Both sending flags start False, so neither SMS nor email is selected until set.
    ''' </summary>
    Private sendSMS As Boolean = False
    Private sendEmail As Boolean = False        'to specify if email to be sent
    Private firstMember As Integer
    Private membCnt As Integer
    Private dtmembSMS As New DataTable       'saves the member id and name 
    Private startStr As String
    Private endStr As String
    Private strReplace As String     'variable holding selected info to be replcaed
    Private ds As New DataSet
    Private totMsgCnt As Integer     'total messages to be sent
    Private cntCont As Integer     'initial count
    Private w As System.IO.StreamWriter
    ''' <summary>
    ''' Starts at 0 for each new form instance.
    ''' </summary>
    Private msgSend As Integer = 0
    '---------------------------------------------------------
#End Region
    '-------------------------------------------------------------------
    'Variable to store selected values from DDL
    Public DistrictList As New List(Of String)
    ''' <summary>
    ''' Like DistrictList, these lists and AreaList are created empty with the form, so they are
    ''' never Nothing unless reassigned.
    ''' </summary>
    Public Information1List As New List(Of String)
    Public Information2List As New List(Of String)
    Public Information3List As New List(Of String)
    Public MemberTypeList As New List(Of String)
    'Date values
    Public FromDOJ As String = ""
    Public ToDOJ As String = ""
    Public ToDOR As String = ""
    Public FromDOR As String = ""
    Public Status As String = ""
    Public AreaList As New List(Of String)
    '-------------------------------------------------------------------
    '---------------Added on Feb 11 2013------------
    Private mobFlag As Boolean
    ''' <summary>
    ''' Both start False by default.
    ''' </summary>
    Private mailFlag As Boolean
    '----------------------------------------------------------
    Private Const cnstFormCaption As String = "Member Report"

    ''' <summary>
    ''' InitializeComponent runs after all field initialisers above, so those fields already exist
    ''' when it executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if components.Dispose throws.
        Try
            ' When disposing is False the call comes from finalization, so the managed component
            ' container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Always reached, letting the base Form release its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
