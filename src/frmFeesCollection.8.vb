' Runs the fee-collection screen: picking a member, ticking installments and fees in the grid,
' keeping net, paid and balance amounts in step, switching payment modes, saving in a transaction,
' and emailing a notice to the member. Grid clicks go through chkAll or chkFees, then fillTotal
' and chkFrmAll. Amount handlers act only when their own control is the active one, so values
' written by code do not set off further recalculation. Saving runs four validators, commits,
' switches to edit mode and locks the member and pay-mode controls. Email sending reads row 0 of
' dtSMS for the address and name, stores the outcome in mailSent and logs a status line through
' the shared writer w.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in order and the first failure returns False: a format is chosen and the preview
    ''' is not blank; the stored sender email id and validation code are both set; row 0 of dtSMS
    ''' has an EmailId; and the internet check passes. Only the internet check returns False without
    ''' a message here. dtSMS must hold at least one row, or Rows(0) throws.
    ''' </summary>
    Function ValidSendEmail() As Boolean
        ' Or evaluates both sides, so the preview text is read even when no format is selected.
        If ddlSendSMSFormat.SelectedValue = Nothing Or String.IsNullOrWhiteSpace(txtSMSPreview.Text) Then
            uMsgE("Select SMS Format")
            ddlSendSMSFormat.Focus()
            Return False
        End If

        Dim strEmailId As String = getParams("USER_EMAIL_ID", conMember, Nothing)
        Dim strEmailCheck As String = getParams("EMAIL_VALIDATION_CODE", conMember, Nothing)
        ' VB string equality treats Nothing as equal to "", so a missing setting fails here in the
        ' same way as an empty one.
        If strEmailId = "" Or strEmailCheck = "" Then
            uMsgE("Validation of Email Id not done")
            Return False
        End If

        If IsDBNull(dtSMS.Rows(0).Item("EmailId")) Then
            uMsgE("There is no Email Id for the selected member")
            Return False
        End If

        If clsSMSPack.CheckInternetConnection = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds one log line from four padded fields and writes it with saveSMSFile. The email is
    ''' padded to its length plus 10, the name to plus 5, the status to a fixed 15 and the message
    ''' to plus 10. For example, a 6-character email becomes 16 characters wide.
    ''' </summary>
    Private Sub setTextTOFileEmail(w As StreamWriter, email As String, strname As String, strmsgStatus As String, strmsg As String)
        Dim strText As String
        Dim chrEmpty As String = " "
        Dim align As String = "Right"
        strText = SetToLength(email, Len(email) + 10, chrEmpty, align) + _
        SetToLength(strname, Len(strname) + 5, chrEmpty, align) + _
        SetToLength(strmsgStatus, 15, chrEmpty, align) + _
        SetToLength(strmsg, Len(strmsg) + 10, chrEmpty, align)
        saveSMSFile(strText, w)
    End Sub

    ''' <summary>
    ''' Sends one HTTP GET to the mail gateway with To, a fixed Subject and Message, plus From taken
    ''' from the USER_EMAIL_ID setting. The call counts as success only when the reply contains the
    ''' marker text. A network failure surfaces as an exception from DownloadString, not as False.
    ''' </summary>
    Private Function SendMsgToMail(emailId As String, message As String) As Boolean
        Dim msgToSend, result As String
        Dim strUserEmail As String = getParams("USER_EMAIL_ID", conMember, Nothing)

        ' Every value is escaped, so spaces, + or & in it stay within one query value.
        msgToSend = "http://mail.example/mailgeneral.php?To=" & Uri.EscapeDataString(emailId) & "&Subject=Membership&Message=" & Uri.EscapeDataString(message) & "&From=" & Uri.EscapeDataString(strUserEmail)
        Dim WebClientObj As New System.Net.WebClient
        result = WebClientObj.DownloadString(msgToSend)
        ' With vbTextCompare the search ignores case, and InStr returns a 1-based position, so any
        ' value above 0 means the marker was found.
        If InStr(1, Trim(result), "Message has been sent", vbTextCompare) > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends the preview text to the address in row 0 of dtSMS and keeps the result in mailSent. It
    ''' then logs "Send" or "Not Send" to w, so w must already be open.
    ''' </summary>
    Private Sub contentFillEmail()
        Dim msgStatus As String
        ' The address comes straight from the row. A DBNull here is ruled out only if
        ' ValidSendEmail ran first.
        mailSent = SendMsgToMail(dtSMS.Rows(0).Item("EmailId"), txtSMSPreview.Text)
        If mailSent = True Then
            msgStatus = "Send"
        Else
            msgStatus = "Not Send"
        End If
        setTextTOFileEmail(w, dtSMS.Rows(0).Item("EmailId"), dtSMS.Rows(0).Item("MemberName"), msgStatus, txtSMSPreview.Text)
    End Sub

    ''' <summary>
    ''' Returns False and moves focus to the collection-bank list when nothing is selected.
    ''' </summary>
    Private Function isValidBankOk() As Boolean
        If ddlBankcollected.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidBankOk = False
            ddlBankcollected.Select()
        Else
            isValidBankOk = True
        End If
    End Function

    ''' <summary>
    ''' Same check as isValidBankOk, applied to the UPI bank list.
    ''' </summary>
    Private Function isValidUPIOk() As Boolean
        If ddlUpiBank.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidUPIOk = False
            ddlUpiBank.Select()
        Else
            isValidUPIOk = True
        End If
    End Function

    ''' <summary>
    ''' Bolds the label of the checked pay mode and sets the other three to regular. The final
    ''' branch covers every case that is not cash, bank or UPI, so cheque is bolded even when no
    ''' radio button is checked.
    ''' </summary>
    Private Sub setRadiobutton()
        If rdbCash.Checked = True Then
            rdbCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
            rdbCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbUPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        ElseIf rdbBank.Checked = True Then
            rdbCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
            rdbUPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        ElseIf rdbUPI.Checked = True Then
            rdbCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbUPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
        Else
            rdbCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
            rdbBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
            rdbUPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        End If
    End Sub
    ''' <summary>
    ''' Resets all three bank lists to defBankId, clears the UPI and cheque text boxes, and sets the
    ''' cheque date to the server date. Each mode switch calls this so details entered for one mode
    ''' do not carry over into another.
    ''' </summary>
    Private Sub ClearPaymodeDetails()
        ddlBank.SelectedValue = defBankId
        ddlBankcollected.SelectedValue = defBankId
        ddlUpiBank.SelectedValue = defBankId
        uTxtClear(txtUpiRemarks, txtChequeBank, txtChequeNo)
        dtpChequeDate.Value = getServerDate()
    End Sub
    ''' <summary>
    ''' When a custom format is preselected (not -1), the combos load only if that format has detail
    ''' rows for this form. SelectedValue is then set to the format either way. The cursor is reset
    ''' on both the success and the error path.
    ''' </summary>
    Private Sub frmFeesCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Call init()
            If gSelCustomFormatID <> -1 Then
                ' The inner join means the format counts as existing only when at least one
                ' CustomFormatDet row matches it.
                If isExistingRecord("CustomFormat CF INNER JOIN CustomFormatDet CFD ON CF.FormatId=CFD.FormatId", "CF.FormatId=" & gSelCustomFormatID & " AND FormName=" & strSQL(cnstFormCaption)) Then
                    initCombo()
                End If
                ddlSMSFormat.SelectedValue = gSelCustomFormatID
            Else
                initCombo()
            End If
            Timer1.Enabled = True
            btnPopMember.Select()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' selectMember leaves -1 in gSelectReturnId when nothing was picked. dtSMS is emptied before
    ''' loadMember, so fillNewSMSDetails rebuilds it from this member only.
    ''' </summary>
    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            Call selectMember()
            btnPopMember.Focus()
            If gSelectReturnId <> -1 Then
                dtSMS.Rows.Clear()
                Call loadMember(gSelectReturnId)
                dgvFeesCollection.Focus()
                fillNewSMSDetails()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the numeric key filter is swallowed, so typing never raises an error
    ''' dialog.
    ''' </summary>
    Private Sub txtAmountPaid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmountPaid.KeyPress
        Try
            decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtBalanceAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBalanceAmount.KeyPress
        Try
            decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtFine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFine.KeyPress
        Try
            decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDiscount.KeyPress
        Try
            decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Call refreshForm()
            btnPopMember.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the radio being cleared and the one being set. The
    ''' ActiveControl name test makes only the radio the user actually clicked apply its layout.
    ''' Cash shows the paid and balance fields and hides the cheque, UPI and bank panels.
    ''' </summary>
    Private Sub rdbCash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCash.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "rdbCash" Then
                grpCheque.Visible = False
                btnCheque.Visible = False
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpBank.Visible = False
                btnBank.Visible = False
                lblAmtPaid.Visible = True
                lblBalance.Visible = True
                txtAmountPaid.Visible = True
                txtBalanceAmount.Visible = True
                ClearPaymodeDetails()
                setRadiobutton()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cheque mode hides the paid and balance fields and opens the cheque panel with focus on the
    ''' cheque number.
    ''' </summary>
    Private Sub rdbCheque_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCheque.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "rdbCheque" Then
                grpCheque.Visible = True
                btnCheque.Visible = True
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpBank.Visible = False
                btnBank.Visible = False
                lblAmtPaid.Visible = False
                lblBalance.Visible = False
                txtAmountPaid.Visible = False
                txtBalanceAmount.Visible = False
                ClearPaymodeDetails()
                txtChequeNo.Focus()
                setRadiobutton()
            End If
        End If
    End Sub

    ''' <summary>
    ''' CommitEdit pushes the clicked checkbox value into the cell before it is read. A row whose
    ''' column 6 is DBNull reacts to column 0 through chkAll, using the id in column 2. A row with a
    ''' value in column 6 reacts to column 1 through chkFees. fillTotal and chkFrmAll run after
    ''' every click.
    ''' </summary>
    Private Sub dgvFeesCollection_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesCollection.CellContentClick
        Try
            dgvFeesCollection.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' And evaluates both comparisons, so column 6 is read even when column 2 is empty.
            If (dgvFeesCollection.CurrentRow.Cells(2).Value <> Nothing And IsDBNull(dgvFeesCollection.CurrentRow.Cells(6).Value)) Then
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(0).Index Then
                    chkAll(Val(dgvFeesCollection.CurrentRow.Cells(2).Value), dgvFeesCollection.CurrentCell.Value)
                End If
            End If

            If (dgvFeesCollection.CurrentRow.Cells(2).Value <> Nothing And Not IsDBNull(dgvFeesCollection.CurrentRow.Cells(6).Value)) Then
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(1).Index Then
                    chkFees(Val(dgvFeesCollection.CurrentRow.Cells(2).Value), dgvFeesCollection.CurrentCell.Value)
                End If
            End If
            fillTotal()
            chkFrmAll()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Net is total plus fine minus discount. For example, 1000 + 50 - 100 gives 950.00. For a new
    ''' entry the paid amount follows the net, so the balance is 0.00. In edit mode paid is kept, so
    ''' a paid amount of 1000 leaves a balance of 50.00. Val reads empty text as 0.
    ''' </summary>
    Private Sub txtFine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFine.TextChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "txtFine" Then
                    Dim netAmount As Double
                    netAmount = Val(txtTotal.Text) + Val(txtFine.Text) - Val(txtDiscount.Text)
                    txtNetAmount.Text = Val(netAmount).ToString("0.00")
                    If editMode = False Then
                        txtAmountPaid.Text = Val(netAmount).ToString("0.00")
                    End If
                    Dim balAmount As Double
                    balAmount = Val(txtAmountPaid.Text) - Val(txtNetAmount.Text)
                    txtBalanceAmount.Text = Val(balAmount).ToString("0.00")
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same calculation as the fine handler, run when the discount is edited, without the error
    ''' trap.
    ''' </summary>
    Private Sub txtDiscount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDiscount.TextChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "txtDiscount" Then
                Dim netAmount As Double
                netAmount = Val(txtTotal.Text) + Val(txtFine.Text) - Val(txtDiscount.Text)
                txtNetAmount.Text = Val(netAmount).ToString("0.00")
                If editMode = False Then
                    txtAmountPaid.Text = Val(netAmount).ToString("0.00")
                End If
                Dim balAmount As Double
                balAmount = Val(txtAmountPaid.Text) - Val(txtNetAmount.Text)
                txtBalanceAmount.Text = Val(balAmount).ToString("0.00")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the balance is recomputed: paid 1000 minus net 950 gives 50.00.
    ''' </summary>
    Private Sub txtAmountPaid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountPaid.TextChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "txtAmountPaid" Then
                Dim balAmount As Double
                balAmount = Val(txtAmountPaid.Text) - Val(txtNetAmount.Text)
                txtBalanceAmount.Text = Val(balAmount).ToString("0.00")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same selection logic as a single content click.
    ''' </summary>
    Private Sub dgvFeesCollection_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesCollection.CellDoubleClick
        Try
            dgvFeesCollection.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If (dgvFeesCollection.CurrentRow.Cells(2).Value <> Nothing And IsDBNull(dgvFeesCollection.CurrentRow.Cells(6).Value)) Then
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(0).Index Then
                    chkAll(Val(dgvFeesCollection.CurrentRow.Cells(2).Value), dgvFeesCollection.CurrentCell.Value)
                End If
            End If

            If (dgvFeesCollection.CurrentRow.Cells(2).Value <> Nothing And Not IsDBNull(dgvFeesCollection.CurrentRow.Cells(6).Value)) Then
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(1).Index Then
                    chkFees(Val(dgvFeesCollection.CurrentRow.Cells(2).Value), dgvFeesCollection.CurrentCell.Value)
                End If
            End If
            fillTotal()
            chkFrmAll()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses one editing control across cells. Handlers are therefore removed first and
    ''' added back only for column 6, so they never stack up. This happens only on rows with a value
    ''' in column 4.
    ''' </summary>
    Private Sub dgvFeesCollection_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvFeesCollection.EditingControlShowing
        Try
            If dgvFeesCollection.CurrentRow.Cells(4).Value <> Nothing Then
                Dim box As New TextBox
                box = e.Control
                box.Name = "EditingTextBox1"
                RemoveHandler box.KeyPress, AddressOf editingTextBox_Keypress
                RemoveHandler box.TextChanged, AddressOf editingTextBox_TextChanged
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(6).Index Then
                    box.MaxLength = 15
                    AddHandler box.KeyPress, AddressOf editingTextBox_Keypress
                    AddHandler box.TextChanged, AddressOf editingTextBox_TextChanged
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The arguments are passed to decimalTextBox unchanged, and any error is reported through
    ''' errorTrap.
    ''' </summary>
    Private Sub editingTextBox_Keypress(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        Try
            Dim grid As DataGridView
            grid = dgvFeesCollection
            decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Caps the amount typed into column 6. For a new entry the cap is column 7: with 500 there,
    ''' typing 600 resets the text to 500.00 and shows the limit. In edit mode the cap is the amount
    ''' already stored for this installment and fee plus column 7, so 200 stored plus 300 gives 500.
    ''' Text that will not convert to a number throws, and errorTrap reports it.
    ''' </summary>
    Private Sub editingTextBox_TextChanged(ByVal sender As Object, _
    ByVal e As System.EventArgs)
        Try
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter
            Dim amount, paidAmount, newPaidAmount As Double
            amount = 0
            paidAmount = 0
            If Trim(CType(sender, TextBox).Text) <> "" Then
                amount = CType(sender, TextBox).Text
            End If

            paidAmount = dgvFeesCollection.CurrentRow.Cells(7).Value
            If editMode = False Then
                If Val(amount) <= Val(paidAmount) Then
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    fillTotal()
                Else
                    ' Setting Text inside TextChanged raises this handler again. The second pass
                    ' sees a value equal to the cap and accepts it.
                    CType(sender, TextBox).Text = paidAmount.ToString("0.00")
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    uMsgE(("Invalid Amount (Max Amount : " & (paidAmount) & ")"))
                End If
            Else
                If Trim(CType(sender, TextBox).Text) <> "" Then
                    amount = CType(sender, TextBox).Text
                End If
                ' In edit mode the stored amounts are fetched again on every keystroke, using the
                ' shared cmd and conMember.
                cmd = New SqlCommand
                cmd.Connection = conMember
                dt = New DataTable
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandText = "SP_FEES_MEMBERFEES"
                cmd.Parameters.Add(New SqlParameter("@memberId", memberId))
                cmd.Parameters.Add(New SqlParameter("@FeesCategoryId", feesCategoryId))
                da = New SqlDataAdapter(cmd)
                da.Fill(dt)
                Dim datarow As DataRow()
                ' The filter is built from the column 2 and 4 cell values, so both must be numeric
                ' for the expression to parse.
                datarow = dt.Select("InstallmentId=" & dgvFeesCollection.CurrentRow.Cells(2).Value & " AND FeesId=" & dgvFeesCollection.CurrentRow.Cells(4).Value)
                If datarow.Count > 0 Then
                    newPaidAmount = Val(datarow(0)("Amount").ToString()) + Val(dgvFeesCollection.CurrentRow.Cells(7).Value)
                Else
                    newPaidAmount = Val(0) + Val(dgvFeesCollection.CurrentRow.Cells(7).Value)
                End If
                If Val(amount) <= Val(newPaidAmount) Then
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    fillTotal()
                Else
                    CType(sender, TextBox).Text = newPaidAmount.ToString("0.00")
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    uMsgE(("Invalid Amount (Max Amount : " & (newPaidAmount) & ")"))
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' AndAlso stops at the first failed validator. IsTrnOpen is set only between BeginTransaction
    ''' and Commit, so the catch rolls back only a transaction that is still open. On success the
    ''' form enters edit mode, locks the member and pay-mode choices and rebuilds dtSMS. Send is
    ''' enabled only in edit mode, including when validation fails.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim trn As SqlTransaction
        Dim IsTrnOpen As Boolean
        Try
            If isValidSave() AndAlso isValidNetAmount() AndAlso isValidEdit() AndAlso isValidCheque() Then
                trn = conMember.BeginTransaction
                IsTrnOpen = True
                save(trn)
                trn.Commit()
                IsTrnOpen = False
                uMsgE("Transaction Saved")
                editMode = changeMode(Me, cnstFormCaption, True)
                btnPopMember.Enabled = False
                rdbCash.Enabled = False
                rdbCheque.Enabled = False
                rdbBank.Enabled = False
                rdbUPI.Enabled = False
                btnPrint.Focus()
                dtSMS.Rows.Clear()
                fillSMSDetails()
            End If
            Me.Cursor = Cursors.Default
            If editMode = False Then
                btnSend.Enabled = False
            Else
                btnSend.Enabled = True
            End If
        Catch ex As Exception
            ' trn has no value until BeginTransaction, so the flag is what makes this Rollback
            ' call valid.
            If IsTrnOpen = True Then trn.Rollback()
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' refreshForm clears the form before loadFees fills it with the chosen collection. billNoId is
    ''' then set to that id. When nothing is picked, only the Send button state is updated.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            Call selectFeesCollection()
            If gSelectReturnId <> -1 Then
                Call refreshForm()
                Call loadFees(gSelectReturnId)
                billNoId = gSelectReturnId
                chkSelectAll.Visible = True
                chkSelectAll.Checked = True
                Call fillSMSDetails()
            End If
            If editMode = False Then
                btnSend.Enabled = False
            Else
                btnSend.Enabled = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the cheque panel and focuses the cheque number when the panel opens.
    ''' </summary>
    Private Sub btnCheque_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheque.Click
        Try
            If grpCheque.Visible = True Then
                grpCheque.Visible = False
            Else
                grpCheque.Visible = True
                txtChequeNo.Focus()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the cheque panel without clearing what was entered in it.
    ''' </summary>
    Private Sub btnChequeClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChequeClose.Click
        grpCheque.Visible = False
    End Sub
End Class
