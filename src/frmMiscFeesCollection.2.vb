' Records miscellaneous fee bills for members. It resets the form to a new bill, lets the user
' pick a member or a saved bill through the shared frmSelect dialog, loads a bill's header and fee
' lines into gvFees, and checks fee lines and payment details before saving or cancelling. Hidden
' grid columns 0 and 1 hold FeesId and CmpAcId, and a row counts as filled only when column 0 is
' non-blank. Form fields such as billNoId, memberId, joId, serNo, payMode, editMode and cancelMode
' carry state from loading to validating and deleting. Deletes run inside a caller-supplied
' SqlTransaction so related rows go together.
Imports System.Data.SqlClient

Partial Public Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form
    Implements IObserver
#Region "Component Designer"
#End Region
#Region "INITIALIZATION"
    Private Sub init()
        ' dtSMSColAdd runs before initForm, because refreshFrm (reached through initForm) clears
        ' the rows of dtSMS.
        dtSMSColAdd()
        showTitleIcon(Me)
        initForm()
        dsColAdd()
    End Sub
    Private Sub initForm()
        ' The grid columns must exist before refreshFrm adds blank rows to gvFees, and
        ' initCombo("") fills every combo before refreshFrm resets their selections.
        initGrid()
        initCombo("")
        refreshFrm()
    End Sub
    Private Sub refreshFrm()
        ' Takes the next bill number from the BillSerialNo column of MiscFeesCollection through
        ' the shared helper.
        txtBillNo.Text = getTextNewId("BillSerialNo", "MiscFeesCollection", conMember)
        dtpBillDate.Value = getServerDate()
        cmbFees.SelectedIndex = -1

        txtBillTime.Text = TimeValue(Date.Now)

        gvFees.Rows.Clear()
        ' Ten blank rows are pre-added because AllowUserToAddRows is False. Fee lines are written
        ' into these rows, and loadFees appends a row only once they run out.
        gvFees.Rows.Add(10)
        gvFees.Rows(0).Selected = False

        uTxtClear(txtMemberName, txtAmount, txtBillAmount, txtAmountPaid, txtBalance, txtRemarks, txtMemNo)

        ' -1 means "no record" for these ids. With grdId at -1, isExistInGrid compares the chosen
        ' fee against every row.
        grdId = -1
        memberId = -1
        billNoId = -1
        joId = -1
        serNo = -1
        txtMemberName.ReadOnly = False
        txtMemNo.ReadOnly = False

        ' changeMode with False puts the form into new-bill mode. The result kept in editMode
        ' later decides whether btnSend is enabled and whether addSlNo overwrites the amount paid.
        editMode = changeMode(Me, cnstformCaption, False)

        rbtnByCash.Checked = True

        btnaddPnl.Visible = False
        btnBank.Visible = False
        btnUPI.Visible = False
        grpCheque.Visible = False
        grpBank.Visible = False
        grpUPI.Visible = False
        lblCancel.Visible = False
        cancelMode = False
        chqBouned = False

        txtMemberName.Focus()
        tbSendSMS.Visible = False
        gbFormatSettings.Visible = False
        smsOption = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
        ' The SMS button is disabled only when the registry setting equals this stored value. Any
        ' other value enables it.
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
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        formatId = -1
        formtID = -1
        editSMS = False
        setRadiobutton()
        btnSmsTabRefresh.Visible = True
        ToolStrip1.Visible = True
        grpFormatSettings.Visible = True
        dtSMS.Rows.Clear()
        btnPopMember.Enabled = True

        rbtnByCash.Enabled = True
        rbtnByCheque.Enabled = True
        rdbBank.Enabled = True
        rdbUPI.Enabled = True
        ddlBankcollected.SelectedIndex = -1
        ddlUpiBank.SelectedIndex = -1
        ' The default bank is read again on each refresh so ClearPaymodeDetails can preselect it
        ' in all three bank combos.
        defBankId = getdefaultBank()
    End Sub
    Sub ClearPaymodeDetails()
        ' If no bank is flagged as default, defBankId is -1 here.
        cmbCollBank.SelectedValue = defBankId
        ddlBankcollected.SelectedValue = defBankId
        ddlUpiBank.SelectedValue = defBankId
        uTxtClear(txtUpiRemarks, txtChequeBank, txtChequeNo)
        dtpChqueDate.Value = getServerDate()
    End Sub
    ''' <summary>
    ''' Returns the BankId from the first row flagged IsDefault = 1, or -1 when there is none. The
    ''' reader is closed in both branches so conMember is free for the next command.
    ''' </summary>
    Private Function getdefaultBank() As Integer
        Dim defBankId As Integer
        Dim wCmd As SqlCommand
        Dim strSql As String
        Dim wRd As SqlDataReader

        strSql = " SELECT BankId FROM BankMaster WHERE IsDefault = 1"
        wCmd = New SqlCommand(strSql, conMember)
        wRd = wCmd.ExecuteReader
        If wRd.Read Then
            defBankId = wRd.GetValue(0)
            wRd.Close()
        Else
            defBankId = -1
            wRd.Close()
        End If
        Return defBankId
    End Function
    Private Sub initCombo(Optional wMsg As String = "")
        ' wMsg picks what to refill. "" refills every combo, "<FEES>" refills fees and the SMS
        ' formats, and any other value refills only the two SMS format combos.
        If wMsg = "" Or wMsg = "<FEES>" Then
            ' The current fee selection is saved before the refill and restored afterwards, so a
            ' refresh keeps the user's choice.
            Dim feesId As Long = cmbFees.SelectedValue
            ucboFillBySort("FeesId", "FeesName", "Fees WHERE FeesType='M'", cmbFees, conMember, False, False, 2, "")
            cmbFees.SelectedValue = feesId
        End If
        If wMsg = "" Then
            ucboFillBySort("BankId", "BankName", "BankMaster", cmbCollBank, conMember, False, False, 1, "")
            ucboFillBySort("BankId", "BankName", "BankMaster", ddlBankcollected, conMember, False, False, 1, "")
            ucboFillBySort("BankId", "BankName", "BankMaster", ddlUpiBank, conMember, False, False, 1, "")
        End If
        ' Lists only formats registered under this form's caption that have at least one
        ' CustomFormatDet row. Both SMS combos use the same filter.
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND  FormName=" & strSQL(cnstformCaption), ddlSMSFormat, conMember, False, False, 2, "")
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND  FormName=" & strSQL(cnstformCaption), ddlSendSMSFormat, conMember, False, False, 2, "")
    End Sub
    Private Sub initGrid()
        gvFees.Columns.Clear()
        gvFees.RowHeadersVisible = False
        gvFees.AllowUserToAddRows = False
        gvFees.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        gvFees.AllowUserToResizeRows = False
        gvFees.AllowUserToResizeColumns = False
        gvFees.AllowUserToDeleteRows = True

        ' Column order is fixed from here on: 0 FeesId, 1 CmpAcId, 2 Sl.No., 3 Fees, 4 Amount.
        ' Other methods index cells by these positions.
        uDgdfillHeader(gvFees, "FeesId", "CmpAcId", "Sl.No.", "Fees", " Amount")
        ' FeesId and CmpAcId get zero width. Only serial number, fee name and amount take up
        ' space.
        uDgdSetColumnWidthAuto(gvFees, 0, 0, 0.6, 3, 1.5)
        udgdColumnAlign(gvFees, DataGridViewContentAlignment.MiddleLeft, 2, 3)
        udgdColumnAlign(gvFees, DataGridViewContentAlignment.MiddleRight, 4)

        gvFees.ColumnHeadersDefaultCellStyle.Font = New Font("Tahoma", 9.25, FontStyle.Bold)
        gvFees.AllowUserToResizeRows = False

        udgdColumnNotSortable(gvFees, 2, 3, 4)
    End Sub
#End Region
#Region "EDIT"
    Private Sub editMember()
        ' Opens the shared selection dialog over Member, keyed on MemberId and ordered by name. It
        ' shows membership number, name and address, placed relative to this form.
        With frmSelect
            .LoadSelectDet("MemberId", "MembershipNo", "MemberName", "PermanentAdress", "''", "''", "''", "''", "''", "''", "''")
            .currTable = "Member"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 100
            .currTop = Me.Location.Y + 154
            .currConn = conMember
            .currWhere = "1=1"
            .currFormHW(250, 450)
            .currCapName1 = "MembershipNo"
            .currCapName2 = "Member"
            .currCapName3 = "PermanentAdress"
            .currColWidth(2, 4, 4, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 3
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Fills the name and membership number for the given id. Both fields stay unchanged when no
    ''' row matches.
    ''' </summary>
    Private Sub loadMember(ByVal membId As Long)
        Dim strSql As String
        Dim cmd As New SqlCommand
        Dim dt As New DataTable()
        Dim adp As New SqlDataAdapter
        strSql = "SELECT MemberName,MembershipNo FROM Member WHERE MemberId=" & membId
        cmd = New SqlCommand(strSql, conMember)
        adp = New SqlDataAdapter(cmd)
        adp.Fill(dt)
        If dt.Rows.Count > 0 Then
            txtMemberName.Text = dt.Rows(0)("MemberName")
            txtMemNo.Text = dt.Rows(0)("MembershipNo").ToString
        End If
    End Sub
    Private Sub editFees()
        ' Same dialog, over MiscFeesCollection keyed on BillNoId, listing the newest bills first.
        With frmSelect
            .LoadSelectDet("BillNoId", "BillNo", "Name", "''", "''", "''", "''", "''", "''", "''", "''")
            .currTable = "MiscFeesCollection"
            .currOrderBy = "BillNoId Desc"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 110
            .currTop = Me.Location.Y + 154
            .currConn = conMember
            .currWhere = "1=1"
            .currFormHW(250, 410)
            .currCapName1 = "Bill No."
            .currCapName2 = "Member"
            .currColWidth(1.5, 4, 0, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 2
            .ShowDialog()
        End With
    End Sub
    Private Sub loadFees(ByVal billId As Long)
        Dim strSql As String
        Dim strSqlDet As String
        Dim cmd As New SqlCommand
        Dim dt As New DataTable()
        Dim ds As New DataSet()
        Dim adp As New SqlDataAdapter
        strSql = "SELECT  BillNo, BillDate, BillTime, MemberId, Name, TotalAmount,CollectedBankId,UpiRemarks, " &
                    " BillAmount, PaymentMode, SerNo, Remarks, CreateUserId, CreateDateTime, UpdateUserId," &
                    "UpdateDateTime, CancelStatus, CancelUserId, CancelDateTime, AmtPaid, Balance, JoId,SerNo FROM MiscFeesCollection" &
                    " WHERE BillNoId=" & billId
        strSqlDet = " SELECT MF.SlNo,MF.FeesId,CmpAcId,FeesName,Amount" &
                    " FROM MiscFeesCollectionDet AS MF" &
                    " INNER JOIN Fees ON MF.FeesId=Fees.FeesId" &
                    " WHERE BillNoId=" & billId & " ORDER BY MF.SlNo"
        ' Both SELECTs go in one command, so Fill puts the bill header in ds.Tables(0) and its fee
        ' lines, joined to Fees for names and ordered by SlNo, in ds.Tables(1).
        strSql += strSqlDet
        cmd = New SqlCommand(strSql, conMember)
        adp = New SqlDataAdapter(cmd)
        adp.Fill(ds)
        dt = ds.Tables(0)

        If dt.Rows.Count > 0 Then
            ' The member name and number are locked only when the bill is linked to a member.
            If Not IsDBNull(dt.Rows(0)("MemberId")) Then
                memberId = dt.Rows(0)("MemberId")
                txtMemberName.ReadOnly = True
                txtMemNo.ReadOnly = True
            End If
            If Not IsDBNull(dt.Rows(0)("JoId")) Then joId = dt.Rows(0)("JoId")

            If Not IsDBNull(dt.Rows(0)("SerNo")) Then
                serNo = dt.Rows(0)("SerNo")
            End If

            If Not IsDBNull(dt.Rows(0)("MemberId")) Then
                loadMember(dt.Rows(0)("MemberId"))
            End If

            ' Stored payment codes: "Q" cheque, "B" bank, "U" UPI. All four mode buttons are
            ' disabled, and only the one matching the stored code is re-enabled, so a saved bill's
            ' payment mode cannot be switched.
            payMode = dt.Rows(0)("PaymentMode")

            rbtnByCash.Enabled = False
            rbtnByCheque.Enabled = False
            rdbBank.Enabled = False
            rdbUPI.Enabled = False
            If payMode = "Q" Then
                rbtnByCheque.Checked = True
                ' Cheque details are looked up by the serNo read from the same header row.
                loadChequeDet(serNo)
                rbtnByCheque.Enabled = True
            End If
            If payMode = "B" Then
                rdbBank.Checked = True
                ddlBankcollected.SelectedValue = dt.Rows(0)("CollectedBankId")
                rdbBank.Enabled = True
            End If
            If payMode = "U" Then
                rdbUPI.Checked = True
                ddlUpiBank.SelectedValue = dt.Rows(0)("CollectedBankId")
                txtUpiRemarks.Text = uNullStr(dt.Rows(0)("UpiRemarks"))
                rdbUPI.Enabled = True
            End If
            txtBillNo.Text = dt.Rows(0)("BillNo")
            dtpBillDate.Value = dt.Rows(0)("BillDate")
            txtBillTime.Text = dt.Rows(0)("BillTime")
            txtMemberName.Text = dt.Rows(0)("Name")
            txtBillAmount.Text = dt.Rows(0)("BillAmount")
            txtAmountPaid.Text = dt.Rows(0)("AmtPaid")
            txtBalance.Text = dt.Rows(0)("Balance")
            txtRemarks.Text = dt.Rows(0)("Remarks")
            ' A CancelStatus of "Y" shows the cancelled label and sets cancelMode, which isSavable
            ' and isCancel both reject.
            lblCancel.Visible = IIf(dt.Rows(0)("CancelStatus") = "Y", True, False)
            cancelMode = lblCancel.Visible
            btnPopMember.Enabled = False
        End If
        dt = ds.Tables(1)
        For i As Integer = 0 To dt.Rows.Count - 1
            ' Lines fill the existing rows first. With 12 lines, rows 0 to 9 are reused and new
            ' rows are added when i reaches 10 and 11.
            If i = gvFees.Rows.Count Then
                gvFees.Rows.Add()
            End If
            gvFees.Item(2, i).Value = dt.Rows(i)("SlNo")
            gvFees.Item(0, i).Value = dt.Rows(i)("FeesId")
            gvFees.Item(1, i).Value = dt.Rows(i)("CmpAcId")
            gvFees.Item(3, i).Value = dt.Rows(i)("FeesName")
            gvFees.Item(4, i).Value = dt.Rows(i)("Amount")
        Next
        setRadiobutton()
    End Sub
    ''' <summary>
    ''' Fills the cheque panel from the ReceivedCheques row with this serial number. Nothing changes
    ''' when no row is found.
    ''' </summary>
    Private Sub loadChequeDet(ByVal srNo As Long)
        Dim strSql As String
        Dim cmd As New SqlCommand
        Dim adp As New SqlDataAdapter
        Dim dt As New DataTable()
        strSql = "SELECT BankId,ChequeNo,ChequeBank,ChequeDate,ChequeAmt" &
                        " FROM ReceivedCheques" &
                        " WHERE SerNo=" & srNo
        cmd = New SqlCommand(strSql, conMember)
        adp = New SqlDataAdapter(cmd)
        adp.Fill(dt)

        If dt.Rows.Count > 0 Then
            cmbCollBank.SelectedValue = dt.Rows(0)("BankId")
            txtChequeNo.Text = dt.Rows(0)("ChequeNo")
            txtChequeBank.Text = dt.Rows(0)("ChequeBank")
            dtpChqueDate.Value = dt.Rows(0)("ChequeDate")
        End If
    End Sub
#End Region
#Region "ADDING TO GRID"
    ''' <summary>
    ''' Returns True when a filled row other than the one at grdId already holds the selected
    ''' FeesId. Skipping grdId lets an edited line keep its own fee. The loop scans the first
    ''' rowCount() rows.
    ''' </summary>
    Private Function isExistInGrid()
        For idx As Integer = 0 To rowCount() - 1
            If Not grdId = idx Then
                If gvFees.Item(0, idx).Value = cmbFees.SelectedValue Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Checks run in order: a fee is selected, the amount is not blank, the amount is non-zero, and
    ''' the fee is not a duplicate. The first failure shows a message, focuses the field and returns
    ''' False.
    ''' </summary>
    Private Function isAddable()
        If cmbFees.SelectedIndex = -1 Then
            uMsgE("Select Fees")
            cmbFees.Focus()
            Return False
        End If
        If String.IsNullOrWhiteSpace(txtAmount.Text) Then
            uMsgE("Enter Amount")
            txtAmount.Focus()
            Return False
        End If
        ' Val reads leading digits only, so "abc" gives 0 and fails here, while "12abc" passes as
        ' 12.
        If Val(txtAmount.Text) = 0.0 Then
            uMsgE("Amount should not be zero")
            txtAmount.Clear()
            txtAmount.Focus()
            Return False
        End If
        If isExistInGrid() Then
            uMsgE("Fees already added")
            cmbFees.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Reads the POST_CANCEL_SAME_DATE parameter inside the given transaction. The raw scalar is
    ''' returned, or Nothing when the key is absent.
    ''' </summary>
    Private Function postCancel(ByVal transOb As SqlTransaction)
        Dim wCmd = New SqlCommand
        Dim strsql As String
        strsql = "SELECT SValue FROM Params WHERE SKEY='POST_CANCEL_SAME_DATE'"
        wCmd = New SqlCommand(strsql, conMember, transOb)
        Return wCmd.ExecuteScalar
    End Function
    ''' <summary>
    ''' ExecuteScalar yields 1 when the bill's cheque row has Bounds = 'Y'. No matching row gives
    ''' Nothing, which becomes 0 as an Integer and so False. A bill without a SerNo matches nothing.
    ''' </summary>
    Private Function isChqBounced(ByVal billId As Long)
        Dim wCmd = New SqlCommand
        Dim wStr As String
        wStr = "SELECT 1 FROM MiscFeesCollection AS MF INNER JOIN ReceivedCheques AS RC ON RC.SerNo=MF.SerNo" &
                " WHERE BillNoId=" & billId &
                " AND RC.Bounds='Y'"
        wCmd = New SqlCommand(wStr, conMember)
        Dim c As Integer = wCmd.ExecuteScalar
        If c = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same pattern as isChqBounced, but a cheque counts as collected once its ReceivedCheques row
    ''' has a JoId.
    ''' </summary>
    Private Function isChqCollected(ByVal billId As Long)
        Dim wCmd = New SqlCommand
        Dim wStr As String
        wStr = "SELECT 1 FROM MiscFeesCollection AS MF INNER JOIN ReceivedCheques AS RC ON RC.SerNo=MF.SerNo" &
                " WHERE BillNoId=" & billId &
                " AND RC.JoId IS NOT NULL"
        wCmd = New SqlCommand(wStr, conMember)
        Dim c As Integer = wCmd.ExecuteScalar
        If c = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' For cash bills ("C"), returns False when the bill has a CancelJoId. For other modes, returns
    ''' False when the bill has no SerNo. Returns True in every other case, including when the bill
    ''' does not exist.
    ''' </summary>
    Private Function isEditable(ByVal billId As Long)
        Dim wCmd = New SqlCommand
        Dim wStr As String
        If payMode = "C" Then
            wStr = "SELECT 1 FROM MiscFeesCollection" &
                    " WHERE BillNoId=" & billId &
                    " AND CancelJoId IS NOT NULL"
        Else
            wStr = "SELECT 1 FROM MiscFeesCollection" &
                    " WHERE BillNoId=" & billId &
                    " AND SerNo IS NULL"
        End If
        wCmd = New SqlCommand(wStr, conMember)
        Dim c As Integer = wCmd.ExecuteScalar
        If c = 1 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Applies only in cheque mode. Cheque number, cheque bank and collection bank are checked in
    ''' that order, and a missing one brings the cheque panel to the front and focuses its field.
    ''' </summary>
    Private Function isChqDetAdd()
        If rbtnByCheque.Checked Then
            If String.IsNullOrWhiteSpace(txtChequeNo.Text) Then
                uMsgE("Enter Cheque No.")
                grpCheque.Visible = True
                grpCheque.BringToFront()
                txtChequeNo.Focus()
                Return False
            End If
            If String.IsNullOrWhiteSpace(txtChequeBank.Text) Then
                uMsgE("Enter Cheque Bank")
                grpCheque.Visible = True
                grpCheque.BringToFront()
                txtChequeBank.Focus()
                Return False
            End If
            If cmbCollBank.SelectedIndex = -1 Then
                uMsgE("Select Collection Bank")
                grpCheque.Visible = True
                grpCheque.BringToFront()
                cmbCollBank.Focus()
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Bank and UPI modes each need a collection bank in their own panel. Cash and cheque pass
    ''' here.
    ''' </summary>
    Private Function isBankDetAdd()
        If rdbBank.Checked Then
            If ddlBankcollected.SelectedIndex = -1 Then
                uMsgE("Select Collection Bank")
                grpBank.Visible = True
                grpBank.BringToFront()
                ddlBankcollected.Focus()
                Return False
            End If
        ElseIf rdbUPI.Checked Then
            If ddlUpiBank.SelectedIndex = -1 Then
                uMsgE("Select Collection Bank")
                grpUPI.Visible = True
                grpUPI.BringToFront()
                ddlUpiBank.Focus()
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' Checks run in order: not cancelled, cheque not bounced, cheque not collected, at least one
    ''' fee line, non-negative balance, then cheque and bank details. For a new bill billNoId is -1,
    ''' so the cheque checks find no rows.
    ''' </summary>
    Private Function isSavable()
        If cancelMode Then
            uMsgE("Cancelled bill cannot be edited.")
            Return False
        End If
        If isChqBounced(billNoId) Then
            uMsgE("Can't Edit; Cheque Already Bounced.")
            Return False
        End If
        If isChqCollected(billNoId) Then
            uMsgE("Can't Edit; Cheque Already Collected.")
            Return False
        End If
        If rowCount() = 0 Then
            uMsgE("Enter fees details")
            cmbFees.Focus()
            Return False
        End If

        ' Balance is amount paid minus bill amount. A bill of 500 with 450 paid gives -50 and is
        ' rejected.
        If Val(txtBalance.Text) < 0.0 Then
            uMsgE("Invalid Balance Amount")
            txtAmountPaid.Focus()
            Return False
        End If

        If Not isChqDetAdd() Then
            Return False
        End If

        If Not isBankDetAdd() Then
            Return False
        End If

        Return True
    End Function
    Private Function isCancel()
        ' Cancelling needs a loaded bill. The bounce and collection checks match isSavable, and
        ' declining the final confirmation returns focus to the amount paid.
        If editMode = False Then
            uMsgE("Cancellation is not possible in New mode")
            Return False
        End If
        If cancelMode Then
            uMsgE("Cancelled bills cannot be edited.")
            Return False
        End If
        If isChqBounced(billNoId) Then
            uMsgE("Can't Edit; Cheque Already Bounced.")
            Return False
        End If
        If isChqCollected(billNoId) Then
            uMsgE("Can't Edit; Cheque Already Collected.")
            Return False
        End If
        If Not uMsgBoxCancel(cnstformCaption, "Bill No.: " & txtBillNo.Text) Then
            txtAmountPaid.Focus()
            Return False
        End If
        Return True
    End Function
    Private Sub refershAdd()
        ' Resets the fee picker and amount box used to enter a line.
        cmbFees.SelectedValue = -1L
        txtAmount.Clear()
    End Sub
    ''' <summary>
    ''' Writes the selected fee into grid row idx, which the caller chooses. CmpAcId is looked up
    ''' from Fees, then addSlNo renumbers the rows and recomputes the totals.
    ''' </summary>
    Private Sub addToGrid(ByVal idx As Integer)

        gvFees.Item(0, idx).Value = cmbFees.SelectedValue
        gvFees.Item(1, idx).Value = getCmpAcId(cmbFees.SelectedValue)
        gvFees.Item(3, idx).Value = cmbFees.Text
        gvFees.Item(4, idx).Value = txtAmount.Text
        addSlNo()

    End Sub
    ''' <summary>
    ''' Returns the CmpAcId of the fee as a raw scalar, or Nothing when the fee is not found.
    ''' </summary>
    Private Function getCmpAcId(ByVal feesId As Long)
        Dim wCmd = New SqlCommand
        Dim wStr As String
        wStr = "SELECT CmpAcId FROM Fees WHERE FeesId=" & feesId
        wCmd = New SqlCommand(wStr, conMember)
        Return wCmd.ExecuteScalar
    End Function
    ''' <summary>
    ''' Each filled row is numbered by its grid position (idx + 1), and its column 4 is added to the
    ''' bill total. Lines of 200 and 300 give a bill of 500. In new mode the amount paid becomes 500
    ''' and the balance 0. In edit mode the amount paid is kept, so 450 paid gives a balance of -50.
    ''' </summary>
    Private Sub addSlNo()
        Dim amount As Double
        For idx As Integer = 0 To gvFees.RowCount - 1
            If Not String.IsNullOrWhiteSpace(gvFees.Item(0, idx).Value) Then
                gvFees.Item(2, idx).Value = idx + 1
                amount += gvFees.Item(4, idx).Value
            End If
        Next
        txtBillAmount.Text = amount
        If editMode = False Then
            txtAmountPaid.Text = Val(txtBillAmount.Text)
        End If
        txtBalance.Text = Val(txtAmountPaid.Text) - Val(txtBillAmount.Text)
    End Sub
    ''' <summary>
    ''' Counts rows with a non-blank FeesId anywhere in the grid, ignoring the blank pre-added rows.
    ''' </summary>
    Private Function rowCount()
        Dim count As Integer
        For i As Integer = 0 To gvFees.RowCount - 1
            If Not String.IsNullOrWhiteSpace(gvFees.Item(0, i).Value) Then
                count += 1
            End If
        Next
        Return count
    End Function
#End Region
#Region "DELETE"
    ''' <summary>
    ''' Cheque detail rows are removed before the ReceivedCheques row. Both are keyed on serNo and
    ''' run in the caller's transaction.
    ''' </summary>
    Private Sub deleteChqDet(ByVal transOb As SqlTransaction)
        deleteRecords("ReceivedChequeDetails", "SerNo=" & serNo, conMember, transOb)
        deleteRecords("ReceivedCheques", "SerNo=" & serNo, conMember, transOb)
    End Sub
    ''' <summary>
    ''' Bill lines go before the bill header, and journal details before the journal. All four
    ''' deletes share the caller's transaction.
    ''' </summary>
    Private Sub delete(ByVal transOb As SqlTransaction)
        deleteRecords("MiscFeesCollectionDet", "BillNoId=" & billNoId, conMember, transOb)
        deleteRecords("MiscFeesCollection", "BillNoId=" & billNoId, conMember, transOb)
        deleteRecords("JrnlDet", "JoID=" & joId, conMember, transOb)
        deleteRecords("Jrnl", "JoID=" & joId, conMember, transOb)
    End Sub

#End Region
End Class
