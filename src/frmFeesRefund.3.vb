' Loads a saved fees refund into the form and reverses it on cancellation. loadFees reads the
' refund header joined to its member and fee category. It ticks the payment-mode radio button,
' shows the matching cheque, bank or UPI panel, and fills the fee grid from the detail rows, which
' it also keeps in dtEditFeesDetails. cancel runs inside a caller's SqlTransaction: it updates
' closing amounts for each fee row, then cancelMode posts a reversing journal, marks the refund
' cancelled, and in the cheque branch deletes the issued-cheque register rows. Loading and
' cancelling share form fields (editMode, joId, IssueChequeId, totalAmount, Refunddate,
' dtEditFeesDetails), so loadFees must run before a cancel.
Imports System.Data.SqlClient
Partial Public Class frmFeesRefund
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnSave As System.Windows.Forms.Button

    ''' <summary>
    ''' currentId is a RefundId. If no header row comes back, the header controls stay as they were,
    ''' but the detail query still runs and the grid is still rebuilt from whatever it returns.
    ''' </summary>
    Private Sub loadFees(ByVal currentId As Long)

        Dim strselect As String
        Dim dtEditFees As New DataTable
        ' Style 106 gives day, short month name and year separated by spaces, and REPLACE turns
        ' those spaces into slashes before the text is assigned to dtpDate.Value. Both joins are
        ' inner joins, so a refund whose member or fee category row is missing loads nothing here.
        strselect = "SELECT FeesRefund.RefundId,RefundNo,MemberName,Member.MemberId,MembershipNo " & _
                    ",REPLACE(CONVERT(VARCHAR(11),RefundDate,106),' ','/') AS RefundDate , RefundTime" & _
                    ",PaymentMode,TotalAmount,FeesRefund.Remarks,CancelStatus,JoId,IssueChequeId,CollectedBankId,UpiRemarks" & _
                    ",  Member.FeesCategoryId,FeesCategory " & _
                    "FROM  FeesRefund  " & _
                    "INNER JOIN Member ON  FeesRefund.MemberId = Member.MemberId  " & _
                    "INNER JOIN FeesCategoryMaster ON Member.FeesCategoryId = FeesCategoryMaster.FeesCategoryId " & _
                    "WHERE FeesRefund.RefundId=" & currentId

        dtEditFees = mdlDatabase.getDataTable(strselect, conMember, Nothing)

        If dtEditFees.Rows.Count > 0 Then
            ' editMode is read later by isValidCancel and cancelMode to tell a loaded refund from
            ' a new entry.
            editMode = changeMode(Me, cnstFormCaption, True)

            ' A saved refund keeps its member and payment mode, so the picker and every mode radio
            ' button are locked.
            btnPopMember.Enabled = False
            rdbCash.Enabled = False
            rdbCheque.Enabled = False
            rdbBank.Enabled = False
            rdbUPI.Enabled = False

            ' memberId is the value isExistMember queries on.
            memberId = dtEditFees.Rows(0)("MemberId")
            feesCategoryId = dtEditFees.Rows(0)("FeesCategoryId")

            txtRefundNo.Text = dtEditFees.Rows(0)("RefundNo").ToString
            txtName.Text = dtEditFees.Rows(0)("MemberName").ToString
            txtMembershipNo.Text = IIf(Not IsDBNull(dtEditFees.Rows(0)("MembershipNo")), dtEditFees.Rows(0)("MembershipNo").ToString, String.Empty)
            txtFeesCategory.Text = dtEditFees.Rows(0)("FeesCategory").ToString

            dtpDate.Value = dtEditFees.Rows(0)("RefundDate")
            txtTime.Text = dtEditFees.Rows(0)("RefundTime")
            txtTotal.Text = dtEditFees.Rows(0)("TotalAmount")
            ' totalAmount keeps the saved total so cancelMode can put it back into txtTotal before
            ' posting, even if the box was edited.
            totalAmount = dtEditFees.Rows(0)("TotalAmount")

            ' Refunddate is reused by cancelMode to date the cancel journal when
            ' POST_CANCEL_SAME_DATE is on.
            Refunddate = dtEditFees.Rows(0)("Refunddate")

            txtRemarks.Text = IIf(Not IsDBNull(dtEditFees.Rows(0)("Remarks")), dtEditFees.Rows(0)("Remarks").ToString, String.Empty)
            ' "Y" is the value cancelMode writes into CancelStatus.
            lblCancel.Visible = IIf(dtEditFees.Rows(0)("CancelStatus") = "Y", True, False)

            ' Mode codes: C cash, Q cheque, B bank, U UPI. Any other code leaves all four
            ' unticked, so none of the branches below runs.
            rdbCash.Checked = IIf(dtEditFees.Rows(0)("PaymentMode") = "C", True, False)
            rdbCheque.Checked = IIf(dtEditFees.Rows(0)("PaymentMode") = "Q", True, False)
            rdbBank.Checked = IIf(dtEditFees.Rows(0)("PaymentMode") = "B", True, False)
            rdbUPI.Checked = IIf(dtEditFees.Rows(0)("PaymentMode") = "U", True, False)

            ' joId is read for every mode; a cheque refund's journal is kept in JoId too.
            If Not IsDBNull(dtEditFees.Rows(0)("JoId")) Then joId = dtEditFees.Rows(0)("JoId")
            ' Cash refunds hide every cheque, bank and UPI control.
            If rdbCash.Checked = True Then
                joId = dtEditFees.Rows(0)("JoId")
                grpCheque.Visible = False
                btnCheque.Visible = False
                btnBank.Visible = False
                grpBank.Visible = False
                btnUPI.Visible = False
                grpUPI.Visible = False
            ElseIf rdbCheque.Checked = True Then
                btnCheque.Visible = True
                grpCheque.Visible = True
                btnBank.Visible = False
                grpBank.Visible = False
                btnUPI.Visible = False
                grpUPI.Visible = False
                ' A linked IssueChequeId means the cheque details live in ChequeIssueRegister.
                ' Without one, they are read from the cheque columns on FeesRefund itself, which
                ' is where cancelMode copies them. The IssueChequeId field also tells cancelMode
                ' which register rows to delete.
                If Not IsDBNull(dtEditFees.Rows(0)("IssueChequeId")) Then
                    IssueChequeId = CLng(dtEditFees.Rows(0)("IssueChequeId").ToString)
                    Call loadIssuedCheque(IssueChequeId)
                Else
                    Call loadIssuedChequeFormFeesRefund(currentId)
                End If
            ElseIf rdbBank.Checked = True Then
                joId = dtEditFees.Rows(0)("JoId")
                ' CollectedBankId picks the bank whose ledger account cancelMode debits for a bank
                ' refund.
                ddlBankcollected.SelectedValue = dtEditFees.Rows(0)("CollectedBankId")
                btnBank.Visible = True
                grpBank.Visible = True
                grpCheque.Visible = False
                btnCheque.Visible = False
                grpUPI.Visible = False
                btnUPI.Visible = False
            ElseIf rdbUPI.Checked = True Then
                joId = dtEditFees.Rows(0)("JoId")
                ' UPI refunds store their bank in the same CollectedBankId column, shown here in
                ' ddlUpiBank.
                ddlUpiBank.SelectedValue = dtEditFees.Rows(0)("CollectedBankId")
                txtUpiRemarks.Text = dtEditFees.Rows(0)("UpiRemarks").ToString
                btnUPI.Visible = True
                grpUPI.Visible = True
                btnCheque.Visible = False
                grpCheque.Visible = False
                btnBank.Visible = False
                grpBank.Visible = False
            End If

        End If

        ''------------------------------ for detail view--------------------------
        Dim query1 As String
        ' One row per fee on the refund, with the ledger account (CmpAcId) and the amount refunded
        ' for it.
        query1 = "SELECT FeesRefund.RefundId,Fees.FeesId,FeesName,CmpAcId,Amount " & _
                 "FROM FeesRefundDet " & _
                 " INNER JOIN FeesRefund ON FeesRefundDet.RefundId = FeesRefund.RefundId  " & _
                 "INNER JOIN Fees ON FeesRefundDet.FeesId = Fees.FeesId" & _
                 " WHERE FeesRefund.RefundId=" & currentId
        Dim dtExistingFeesvoucher As New DataTable
        dtExistingFeesvoucher = mdlDatabase.getDataTable(query1, conMember, Nothing)

        ' dtEditFeesDetails is what cancelMode walks to credit each fee account.
        dtEditFeesDetails = New DataTable
        dtEditFeesDetails = mdlDatabase.getDataTable(query1, conMember, Nothing)

        Dim dtFeesRefunddt As New DataTable

        ' These columns are untyped, so the formatted amounts below are stored as text.
        dtFeesRefunddt.Columns.Add("FeesId")
        dtFeesRefunddt.Columns.Add("FeesName")
        dtFeesRefunddt.Columns.Add("CmpAcId")
        dtFeesRefunddt.Columns.Add("Amount")
        dtFeesRefunddt.Columns.Add("ClAmount")
        If dtExistingFeesvoucher.Rows.Count > 0 Then
            For Each row In dtExistingFeesvoucher.Rows
                ' "#.00" keeps two decimals but drops a leading zero, e.g. 250 gives "250.00", 0.5
                ' gives ".50" and 0 gives ".00".
                dtFeesRefunddt.Rows.Add(row("FeesId"), row("FeesName"), row("CmpAcId"), Convert.ToDecimal(row("Amount")).ToString("#.00"), Convert.ToDecimal(row("Amount")).ToString("#.00"))
            Next
        End If
        ' The grid layout is: cell 0 checkbox, 1 FeesId, 2 FeesName, 3 CmpAcId, 4 editable amount,
        ' 5 a second copy of the amount. Existing grid rows are overwritten in place, and a row is
        ' appended only when the grid has fewer rows than the data.
        For i = 0 To dtFeesRefunddt.Rows.Count - 1
            If dgvFeesCollection.Rows.Count <= i Then
                dgvFeesCollection.Rows.Add()
            End If
            dgvFeesCollection.Rows(i).Cells(1).Value = dtFeesRefunddt.Rows(i)("FeesId")
            If Not IsDBNull(dtFeesRefunddt.Rows(i)("FeesName")) Then
                dgvFeesCollection.Rows(i).Cells(2).Value = dtFeesRefunddt.Rows(i)("FeesName")
                dgvFeesCollection.Rows(i).Cells(2).Style.Font = New Font(dgvFeesCollection.Font, FontStyle.Regular)
            End If
            dgvFeesCollection.Rows(i).Cells(3).Value = dtFeesRefunddt.Rows(i)("CmpAcId")
            dgvFeesCollection.Rows(i).Cells(4).Value = dtFeesRefunddt.Rows(i)("Amount")
            dgvFeesCollection.Rows(i).Cells(5).Value = dtFeesRefunddt.Rows(i)("Amount")

            dgvFeesCollection.Rows(i).Cells(3).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(1).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(4).ReadOnly = True

            ' The amount cell stays editable only when it holds a value.
            If Not IsDBNull(dgvFeesCollection.Rows(i).Cells(4).Value) Then
                dgvFeesCollection.Rows(i).Cells(4).ReadOnly = False
            Else
                dgvFeesCollection.Rows(i).Cells(4).ReadOnly = True
            End If
            dgvFeesCollection.Rows(i).Cells(0).ReadOnly = True

        Next
        ' Every row with a FeesId and an amount gets a fresh checkbox cell from uDgdSetCell and
        ' starts ticked, so a loaded refund shows all its fees selected.
        For j = 0 To dgvFeesCollection.Rows.Count - 1
            Dim chk As New DataGridViewCheckBoxCell

            dgvFeesCollection(0, j).ReadOnly = False

            ' This uses And rather than AndAlso, so both tests are always evaluated.
            If Not IsDBNull(dgvFeesCollection.Rows(j).Cells(4).Value) And _
                dgvFeesCollection.Rows(j).Cells(1).Value <> Nothing Then
                uDgdSetCell(dgvFeesCollection, 0, j, chk)
                dgvFeesCollection(0, j).ReadOnly = False
                dgvFeesCollection(0, j).Value = True

            End If
        Next
        ' Rows that have a FeesId but no amount are ticked as well.
        For m = 0 To dgvFeesCollection.Rows.Count - 1
            If dgvFeesCollection.Rows(m).Cells(1).Value <> Nothing And IsDBNull(dgvFeesCollection.Rows(m).Cells(4).Value) Then
                dgvFeesCollection(0, m).ReadOnly = False
                dgvFeesCollection(0, m).Value = True
                dgvFeesCollection(0, m).Value = True
            End If
        Next
        ' Rows without a FeesId, such as a trailing blank row, are locked in every cell.
        For n = 0 To dgvFeesCollection.Rows.Count - 1
            If dgvFeesCollection.Rows(n).Cells(1).Value = Nothing Then
                dgvFeesCollection.Rows(n).Cells(0).ReadOnly = True
                dgvFeesCollection.Rows(n).Cells(1).ReadOnly = True
                dgvFeesCollection.Rows(n).Cells(2).ReadOnly = True
                dgvFeesCollection.Rows(n).Cells(3).ReadOnly = True
                dgvFeesCollection.Rows(n).Cells(4).ReadOnly = True
                dgvFeesCollection.Rows(n).Cells(4).ReadOnly = True
            End If
        Next
        dgvFeesCollection.Columns(0).Width = 75

        ' setRadiobutton runs last, after the mode radios and the grid are set.
        setRadiobutton()
    End Sub

    ''' <summary>
    ''' Fills the cheque number, date and bank from the register row. If no register row exists, the
    ''' controls are left as they were.
    ''' </summary>
    Private Sub loadIssuedCheque(ByVal IssueChequeId As Long)
        Dim dtLoadedCheque As New DataTable
        dtLoadedCheque = mdlDatabase.getDataTable("SELECT BankId,ChequeNo,REPLACE(CONVERT(VARCHAR(11),ChequeDate,106),' ','/')AS ChequeDate " & _
                                                   "FROM ChequeIssueRegister WHERE IssueChequeId = " & IssueChequeId, conMember, Nothing)
        If dtLoadedCheque.Rows.Count > 0 Then
            txtChequeNo.Text = dtLoadedCheque.Rows(0)("ChequeNo").ToString
            dtpChequeDate.Value = dtLoadedCheque.Rows(0)("ChequeDate")
            ddlBank.SelectedValue = dtLoadedCheque.Rows(0)("BankId")
        End If ''Method to loadingcheque from ChequeIssueRegister
    End Sub

    ''' <summary>
    ''' Reads the cheque fields stored on the FeesRefund row itself. Here the bank comes from
    ''' IssueBankId, not from the register's BankId.
    ''' </summary>
    Private Sub loadIssuedChequeFormFeesRefund(ByVal RefundId As Long)
        Dim dtLoadedChequeFromFees As New DataTable
        dtLoadedChequeFromFees = mdlDatabase.getDataTable("SELECT IssueBankId,ChequeNo,REPLACE(CONVERT(VARCHAR(11),ChequeDate,106),' ','/')AS ChequeDate " & _
                                                   "FROM FeesRefund WHERE RefundId = " & RefundId, conMember, Nothing)
        If dtLoadedChequeFromFees.Rows.Count > 0 Then
            txtChequeNo.Text = dtLoadedChequeFromFees.Rows(0)("ChequeNo").ToString
            dtpChequeDate.Value = dtLoadedChequeFromFees.Rows(0)("ChequeDate")
            ddlBank.SelectedValue = dtLoadedChequeFromFees.Rows(0)("IssueBankId")
        End If ''Method to loadingcheque from FeesRefund
    End Sub

    Private Function isValidOk() As Boolean
        ' IsNullOrWhiteSpace returns a Boolean. Trim turns it into "True" or "False", and If
        ' converts that back, so the net effect is that an empty or all-blank cheque number fails.
        If Trim(String.IsNullOrWhiteSpace(txtChequeNo.Text)) Then
            uMsgE("Enter Cheque No.")
            isValidOk = False
            txtChequeNo.Clear()
            txtChequeNo.Select()
        ElseIf ddlBank.SelectedValue = Nothing Then  ''Check any bank selected
            uMsgE("Select Collection Bank")
            isValidOk = False
            ddlBank.Select()
        Else
            isValidOk = True
        End If
    End Function

    Private Function isValidNetAmount() As Boolean

        ' Val reads only the leading numeric part, so text that isn't a number counts as 0 and
        ' passes. For example, "-12.5" gives -12.5 and fails.
        If Val(txtTotal.Text) < 0 Then
            isValidNetAmount = False
            uMsgE("Invalid Net Amount")
        Else
            isValidNetAmount = True
        End If
    End Function

    Private Sub uMsgC(Optional ByVal msgReason As String = "in 'New' Mode")
        uMsgE("Cancellation is not possible " & msgReason)
    End Sub
    ''' <summary>
    ''' The checks run in order: new mode, then already cancelled (isExistCancel returning False),
    ''' then unsaved changes. The unsaved-changes branch never assigns the result, so it returns the
    ''' Boolean default, False.
    ''' </summary>
    Private Function isValidCancel() As Boolean
        If editMode = False Then
            uMsgC("in 'New' Mode")
            isValidCancel = False
            btnPopMember.Focus()
        ElseIf Not isExistCancel() Then
            uMsgE("Can't edit,bill already cancelled")
            isValidCancel = False
        ElseIf change = True Then
            uMsgE("Save changes before cancellation")
            btnSave.Focus()
        Else
            isValidCancel = True
        End If
    End Function
    ''' <summary>
    ''' Closing amounts are updated for each row with a FeesId before the reversing journal is
    ''' posted. Every call uses the same sqlTran, so they all commit or roll back together with the
    ''' caller's transaction.
    ''' </summary>
    Private Sub cancel(ByVal sqlTran As SqlTransaction)
        For i = 0 To dgvFeesCollection.Rows.Count - 1
            If dgvFeesCollection.Rows(i).Cells(1).Value <> Nothing Then
                UpdateClosingAmount(sqlTran, dgvFeesCollection.Rows(i).Cells(1).Value, RefundId)
            End If
        Next
        cancelMode(sqlTran)
    End Sub
    Private Sub cancelMode(ByVal sqlTran As SqlTransaction)

        Dim jono As Long
        Dim memberRefund As New Hashtable
        Dim strFind As String
        Dim dtbankId As New DataTable

        ' txtTotal is reset to the saved total, so the debit posted below matches the stored
        ' refund amount.
        If editMode Then txtTotal.Text = totalAmount

        ' The parameter comes back as text and is converted to Boolean in the If tests, so it must
        ' hold a value VB can convert, such as "True", "False" or a number.
        strFind = mdlDatabase.getParams("POST_CANCEL_SAME_DATE", conMember, sqlTran)

        ' With the flag on and a loaded refund, the cancel journal takes the original refund date
        ' instead of whatever date is now on the form.
        If editMode And strFind Then
            dtpDate.Value = Refunddate
        End If

        ' With the flag off, the cancel journal is dated by the server date rather than the form
        ' date.
        If strFind Then
            jono = Journal(dtpDate.Value, "Cancel Entry of Refund No: " & txtRefundNo.Text & " (" & txtName.Text & ")", sqlTran)
        Else
            jono = Journal(mdlDatabase.getServerDate, "Cancel Entry of Refund No: " & txtRefundNo.Text & " (" & txtName.Text & ")", sqlTran)
        End If

        ' For cheque refunds the cheque details are copied onto FeesRefund and IssueChequeId is
        ' cleared, because the register rows are deleted at the end of this method. After that,
        ' loadFees takes the loadIssuedChequeFormFeesRefund path.
        If rdbCheque.Checked Then
            memberRefund.Add("IssueChequeId", DBNull.Value)
            memberRefund.Add("ChequeNo", mdlGeneral.strSQL(txtChequeNo.Text))
            memberRefund.Add("ChequeDate", mdlGeneral.sqlDate(dtpChequeDate.Value, True))
            memberRefund.Add("IssueBankId", ddlBank.SelectedValue)
        End If
        ' Text values are passed through mdlGeneral.strSQL, while the numeric ids are added as
        ' they are.
        memberRefund.Add("CancelJoId", jono)
        memberRefund.Add("CancelUserId", gLoginUserId)
        memberRefund.Add("CancelDateTime", mdlGeneral.strSQL(Now))
        memberRefund.Add("CancelStatus", mdlGeneral.strSQL("Y"))
        ' saveRecords is given a RefundId condition, so it writes to the existing refund row.
        mdlDatabase.saveRecords("FeesRefund", memberRefund, "RefundId=" & RefundId, conMember, sqlTran)

        ' Each fee account is credited its own amount, then one debit of the total is posted (to
        ' account 1 for cash). For example, fees of 300 and 200 with a total of 500 give credits
        ' of 300 and 200 and a debit of 500. The journal balances only when txtTotal equals the
        ' sum of the detail amounts.
        If rdbCash.Checked = True Then
            For i = 0 To dtEditFeesDetails.Rows.Count - 1
                Credit(jono, dtEditFeesDetails.Rows(i)("CmpAcId"), dtEditFeesDetails.Rows(i)("Amount"), sqlTran)
            Next
            Debit(jono, 1, Val(txtTotal.Text), sqlTran)
        ElseIf rdbBank.Checked = True Then
            For i = 0 To dtEditFeesDetails.Rows.Count - 1
                Credit(jono, dtEditFeesDetails.Rows(i)("CmpAcId"), dtEditFeesDetails.Rows(i)("Amount"), sqlTran)
            Next
            ' The debit goes to the ledger account of the collecting bank. If BankMaster has no
            ' row for that bank, no debit is posted and only the credits remain.
            dtbankId = mdlDatabase.getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlBankcollected.SelectedValue, conMember, sqlTran)
            If dtbankId.Rows.Count > 0 Then
                Dim cmpAcId As Long = dtbankId.Rows(0)("cmpAcId")
                Debit(jono, cmpAcId, Val(txtTotal.Text), sqlTran)
            End If
        ElseIf rdbUPI.Checked = True Then
            For i = 0 To dtEditFeesDetails.Rows.Count - 1
                Credit(jono, dtEditFeesDetails.Rows(i)("CmpAcId"), dtEditFeesDetails.Rows(i)("Amount"), sqlTran)
            Next
            dtbankId = mdlDatabase.getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlUpiBank.SelectedValue, conMember, sqlTran)
            If dtbankId.Rows.Count > 0 Then
                Dim cmpAcId As Long = dtbankId.Rows(0)("cmpAcId")
                Debit(jono, cmpAcId, Val(txtTotal.Text), sqlTran)
            End If
        Else
            ' This branch runs for cheque refunds and also when no mode is ticked. It debits the
            ' ledger account of ddlBank, then deletes the register details before the register
            ' header for IssueChequeId.
            For i = 0 To dtEditFeesDetails.Rows.Count - 1
                Credit(jono, dtEditFeesDetails.Rows(i)("CmpAcId"), dtEditFeesDetails.Rows(i)("Amount"), sqlTran)
            Next
            dtbankId = mdlDatabase.getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlBank.SelectedValue, conMember, sqlTran)
            If dtbankId.Rows.Count > 0 Then
                Dim cmpAcId As Long = dtbankId.Rows(0)("cmpAcId")
                Debit(jono, cmpAcId, Val(txtTotal.Text), sqlTran)
            End If
            mdlDatabase.deleteRecords("ChequeIssueRegisterDetails", "IssueChequeId=" & IssueChequeId, conMember, sqlTran)
            mdlDatabase.deleteRecords("ChequeIssueRegister", "IssueChequeId=" & IssueChequeId, conMember, sqlTran)
        End If

    End Sub

    ''' <summary>
    ''' Ticks chkSelectAll only when every row with both a FeesId and an amount is ticked. Other
    ''' rows are ignored, so a grid with no such rows also ticks it.
    ''' </summary>
    Private Sub chkFrmAll()
        Dim bln As Integer = 0
        For i = 0 To dgvFeesCollection.Rows.Count - 1
            If dgvFeesCollection.Rows(i).Cells(1).Value <> Nothing And Not IsDBNull(dgvFeesCollection.Rows(i).Cells(4).Value) Then
                If dgvFeesCollection(0, i).Value = False Then
                    bln = 1
                    Exit For
                End If
            End If
        Next
        If bln = 0 Then
            chkSelectAll.Checked = True
        Else
            chkSelectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the current memberId has any refund at all, whether cancelled or not.
    ''' </summary>
    Private Function isExistMember() As Boolean

        Dim dtbl As New DataTable
        dtbl = mdlDatabase.getDataTable("SELECT RefundId FROM FeesRefund WHERE MemberId=" & memberId, conMember, Nothing)
        If dtbl.Rows.Count > 0 Then
            isExistMember = True
        Else
            isExistMember = False
        End If
    End Function

    ''' <summary>
    ''' Stops at the first ticked row that has a FeesId and an amount of zero or less, selects that
    ''' amount cell, and returns False. The checkbox value is compared as True, as
    ''' CheckState.Checked and as 1, so any of these forms counts as ticked.
    ''' </summary>
    Private Function isValidSaveAmt() As Boolean
        Dim dgv As DataGridViewCell
        Dim isVal As Integer = 0
        For i = 0 To dgvFeesCollection.Rows.Count - 1
            dgv = dgvFeesCollection(0, i)
            If dgv.Value = True Or dgv.Value = CheckState.Checked Or dgv.Value = 1 Then
                If dgvFeesCollection.Rows(i).Cells(1).Value <> Nothing AndAlso _
                    dgvFeesCollection.Rows(i).Cells(4).Value <= 0 Then
                    dgvFeesCollection.Rows(i).Cells(4).Selected = True
                    isVal = 1
                    Exit For
                End If
            End If
            dgv = Nothing
        Next

        If isVal = 1 Then
            isValidSaveAmt = False
        Else
            isValidSaveAmt = True
        End If
    End Function
    ''' <summary>
    ''' Returns True at the first checked item. An empty list, or one with nothing checked, leaves
    ''' the result at the Boolean default, False.
    ''' </summary>
    Private Function isValidSelected(ByVal chkListBox As CheckedListBox) As Boolean
        With chkListBox ''Code added to ensure any fees are selected
            If .Items.Count <> 0 Then
                For i = 0 To .Items.Count - 1
                    If .GetItemChecked(i) = True Then
                        isValidSelected = True
                        Exit Function
                    End If
                Next
            End If
        End With
    End Function
    ''' <summary>
    ''' ExecuteScalar returns Nothing when no row matches, and CInt(Nothing) is 0, so the function
    ''' returns False. The command runs on conMember with no transaction, so that connection must
    ''' already be open.
    ''' </summary>
    Private Function isExistingRecord(ByVal strTableName As String, Optional ByVal strWhereClause As String = "1=1") As Boolean
        Dim cmd As New SqlCommand
        Dim str As String
        str = "SELECT 1 FROM " & strTableName & "  WHERE " & strWhereClause

        cmd.CommandText = str
        cmd.Connection = conMember
        If CInt(cmd.ExecuteScalar()) = 1 Then
            isExistingRecord = True
        Else
            isExistingRecord = False
        End If
    End Function
    ''' <summary>
    ''' Returns the first BankId flagged IsDefault = 1, or -1 when there is none. The reader is
    ''' closed on both paths before the function returns.
    ''' </summary>
    Private Function getdefaultBank() As Integer

        Dim queryString As String
        queryString = " SELECT BankId FROM BankMaster WHERE IsDefault = 1"
        Dim cmd As SqlCommand = New SqlCommand(queryString, conMember)
        Dim dr As SqlDataReader = cmd.ExecuteReader()
        If dr.Read() Then
            getdefaultBank = dr.GetValue(0)
            dr.Close()
        Else
            getdefaultBank = -1
            dr.Close()
        End If
    End Function
    ''' <summary>
    ''' Resets all three bank lists to defBankId, clears the UPI remarks and cheque number, and sets
    ''' the cheque date to the server date.
    ''' </summary>
    Private Sub ClearPaymodeDetails()
        ddlBank.SelectedValue = defBankId
        ddlBankcollected.SelectedValue = defBankId
        ddlUpiBank.SelectedValue = defBankId
        uTxtClear(New TextBox() {txtUpiRemarks, txtChequeNo})
        dtpChequeDate.Value = mdlDatabase.getServerDate
    End Sub
End Class
