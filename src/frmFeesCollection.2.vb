' Sets up and resets the fees collection form and opens the member picker. init fills the SMS
' table layout, applies the title icon, runs refreshForm and then dsColAdd. refreshForm is the
' central reset: it reloads combos, clears the entry fields, draws a new bill number and server
' date, sets the selection ids to -1, picks cash payment, reads the permission and registry
' settings, and finally caches the default bank id. selectMember then uses the captions and flags
' that initFormCaption stored to lay out the shared selection dialog.
Imports System.Data.SqlClient

Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

#Region " Form Variable Declaration "

#End Region

#Region " General Codings and Functions "
    Private Sub init()
        ' dtSMSColAdd runs before refreshForm, and refreshForm clears the dtSMS rows.
        dtSMSColAdd()
        initForm()
        refreshForm()
        dsColAdd()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Returns the BankId of the first BankMaster row flagged IsDefault, or -1 when no bank is
    ''' flagged. With no ORDER BY, if several rows are flagged the one returned depends on the order
    ''' the server reads them. The reader is closed in both branches so that later commands can run
    ''' on conMember.
    ''' </summary>
    Private Function getdefaultBank() As Integer
        Dim sqlQry As String = " SELECT BankId FROM BankMaster WHERE IsDefault = 'True'"
        Dim sqlCmd As New SqlCommand(sqlQry, conMember)
        Dim sqlRead As SqlDataReader
        sqlRead = sqlCmd.ExecuteReader()
        If sqlRead.Read Then
            getdefaultBank = sqlRead.GetValue(0)
            sqlRead.Close()
        Else
            getdefaultBank = -1
            sqlRead.Close()
        End If
    End Function

    ''' <summary>
    ''' Returns the form to a blank new-bill state. It is called by init and can be called again to
    ''' start a fresh bill.
    ''' </summary>
    Private Sub refreshForm()
        initCombo()
        initGrid()
        uTxtClear(txtBillNo, txtName, txtMembershipNo, txtFeesCategory, txtTime, txtChequeNo, txtChequeBank, txtRemarks, txtAmountPaid, txtBalanceAmount, txtTotal, txtFine, txtDiscount, txtNetAmount)
        dtpDate.Value = getServerDate()
        txtTime.Text = TimeValue(System.DateTime.Now)
        ' The bill number is taken from BillSerialNo in FeesCollection through getNewId on
        ' conMember, with no transaction passed.
        txtBillNo.Text = getNewId("BillSerialNo", "FeesCollection", conMember, Nothing)
        initFormCaption()

        ' A value of -1 means nothing is selected yet. The same marker is used for feesCategoryId,
        ' billNoId, joId, serNo, formatId and formtID below.
        memberId = -1

        ' Cash is the default payment mode, so the cheque, bank and UPI groups and their buttons
        ' start hidden.
        rdbCash.Checked = True
        rdbCheque.Checked = False
        rdbCash.Enabled = True
        rdbCheque.Enabled = True
        rdbBank.Enabled = True
        rdbUPI.Enabled = True
        grpCheque.Visible = False
        grpBank.Visible = False
        grpUPI.Visible = False
        btnCheque.Visible = False
        btnBank.Visible = False
        btnUPI.Visible = False
        lblAmtPaid.Visible = True
        lblBalance.Visible = True
        txtAmountPaid.Visible = True
        txtBalanceAmount.Visible = True

        feesCategoryId = -1
        billNoId = -1
        joId = -1

        ' changeMode is called with False, and its return value becomes editMode. That value also
        ' decides whether btnSend is enabled further down.
        editMode = changeMode(Me, cnstFormCaption, False)
        btnPopMember.Enabled = True
        dtpChequeDate.Value = getServerDate()
        serNo = -1
        lblCancel.Visible = False
        chkSelectAll.Checked = False
        tbSendSMS.Visible = False

        gbFormatSettings.Visible = False
        smsOption = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
        ' The button is disabled only when the registry value matches this fixed string exactly.
        ' Any other value, including a missing one, leaves btnSMS enabled.
        If smsOption = "}xƒŠ|" Then
            btnSMS.Enabled = False
        Else
            btnSMS.Enabled = True
        End If

        If editMode = False Then
            btnSend.Enabled = False
        Else
            btnSend.Enabled = True
        End If
        uenableDisableButton()
        formatId = -1
        formtID = -1
        GroupBox3.Enabled = True
        GroupBox1.Enabled = True
        dgvFeesCollection.Enabled = True
        uEnableControls(True, txtRemarks, txtAmountPaid, txtFine, txtDiscount)
        editSMS = False
        setRadiobutton()
        btnSmsTabRefresh.Visible = True
        ToolStrip1.Visible = True
        grpFormatSettings.Visible = True
        txtSMSPreview.Visible = True
        dtSMS.Rows.Clear()
        sendSMS = False
        rbtSMS.Checked = True
        rbtEmail.Checked = False
        ' This runs last, so defBankId is read again on every reset and picks up changes made to
        ' BankMaster.
        defBankId = getdefaultBank()
    End Sub

    ''' <summary>
    ''' btnDelete is enabled only when the logged-in user's UserGroupId is 1. If no Users row
    ''' matches, btnDelete keeps whatever state it already had.
    ''' </summary>
    Private Sub uenableDisableButton()
        Dim sqlQry As String = "SELECT UserGroupId FROM Users WHERE UserId = @UserId"
        Dim sqlCmd As New SqlCommand(sqlQry, conReg)
        sqlCmd.Parameters.AddWithValue("@UserId", gLoginUserId)
        Dim sqlRead As SqlDataReader
        sqlRead = sqlCmd.ExecuteReader()
        If sqlRead.Read Then
            If 1 = sqlRead.GetValue(0) Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        End If
        sqlRead.Close()
    End Sub

    ''' <summary>
    ''' The three bank combos are all filled from BankMaster in the same way.
    ''' </summary>
    Private Sub initCombo()
        ucboFillBySort("BankId", "BankName", "BankMaster", ddlBank, conMember, False, False, 1, "")
        ucboFillBySort("BankId", "BankName", "BankMaster", ddlBankcollected, conMember, False, False, 1, "")
        ucboFillBySort("BankId", "BankName", "BankMaster", ddlUpiBank, conMember, False, False, 1, "")
        ' Only formats that have at least one CustomFormatDet row and whose FormName equals this
        ' form's caption are listed.
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId" & _
                        " FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSMSFormat, conMember, False, False, 2, "")
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId" & _
                        " FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSendSMSFormat, conMember, False, False, 2, "")
    End Sub

    ''' <summary>
    ''' In VB, comparing a String with Nothing is also true for an empty string. So a missing or
    ''' blank caption falls back to the default text, for example "Information5".
    ''' </summary>
    Private Sub initFormCaption()
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        If gInfo4Caption = Nothing Then
            gInfo4Caption = "Information4"
        End If
        If gInfo5Caption = Nothing Then
            gInfo5Caption = "Information5"
        End If
        If gInfo6Caption = Nothing Then
            gInfo6Caption = "Information6"
        End If
    End Sub
    ''' <summary>
    ''' Lays out the shared frmSelect to match the three show flags, and the eight branches cover
    ''' every True/False combination. The column list is MemberId, MemberName and MembershipNo, then
    ''' the shown Information columns, with the unused slots filled by "''". currCols is 2 plus the
    ''' number of flags that are on. For example, with only the 4 and 6 flags on, the dialog gets
    ''' Information4 and Information6, the captions gInfo4Caption and gInfo6Caption, widths of 2
    ''' each, and currCols = 4.
    ''' </summary>
    Private Sub selectMember()
        Dim frmSel As frmSelect = My.Forms.frmSelect
        If gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = True Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo4Caption
            frmSel.currCapName4 = gInfo5Caption
            frmSel.currCapName5 = gInfo6Caption
            ' Only the case with all three columns shown uses narrower widths, so that five
            ' columns fit.
            frmSel.currColWidth(1.7, 1.5, 1, 1, 1, 0, 0, 0, 0, 0)
            frmSel.currCols = 5

        ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currColWidth(2, 2, 0, 0, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 2

        ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "''", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo4Caption
            frmSel.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 3

        ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo4Caption
            frmSel.currCapName4 = gInfo5Caption
            frmSel.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 4

        ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo4Caption
            frmSel.currCapName4 = gInfo6Caption
            frmSel.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 4

        ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "''", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo5Caption
            frmSel.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 3

        ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo5Caption
            frmSel.currCapName4 = gInfo6Caption
            frmSel.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 4

        ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True Then
            frmSel.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "''", "''", "''", "''", "''", "''", "''")
            frmSel.currCapName1 = "Name"
            frmSel.currCapName2 = "Membership No."
            frmSel.currCapName3 = gInfo6Caption
            frmSel.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            frmSel.currCols = 3
        End If


        ' The where clause "1=1" applies no filter, so every Member row is listed, sorted by
        ' MemberName.
        frmSel.currTable = " Member  "
        frmSel.currOrderBy = "MemberName"
        frmSel.IsExtendedSearch = False
        ' The dialog opens at an offset of 40 and 185 from this form's position, so it follows the
        ' form wherever it is placed.
        frmSel.currLeft = Me.Location.X + 40
        frmSel.currTop = Me.Location.Y + 185
        frmSel.currConn = conMember
        frmSel.currWhere = ("1=1 ")
        frmSel.currFormHW(400, 750)
        ' ShowDialog is modal, so the reference is cleared only after the user closes the
        ' selector.
        frmSel.ShowDialog()
        frmSel = Nothing
    End Sub
#End Region


End Class
