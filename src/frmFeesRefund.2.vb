' Records a fee refund to a member inside a caller-supplied SQL transaction, after validating the
' entry on the form. The save path runs saveFeesRefund, then getPaymentModeDetails, which creates
' the journal and, for cheques, the cheque register row. Next comes saveFeesRefundDet, which
' writes the detail rows, lowers each fee's closing amount and posts debits and one credit to that
' journal. In edit mode the old refund is first reversed and deleted, and then the refund is
' written again under a fresh RefundId. Shared form fields such as joId, IssueChequeId, serNo and
' RefundId carry state between these steps, so they must run in this order.
Partial Public Class frmFeesRefund
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtUpiRemarks As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Reused command object; isExistCancel assigns it with no transaction attached.
    ''' </summary>
    Dim cmd As SqlClient.SqlCommand
    ''' <summary>
    ''' Set only by isCheck; it ends as 0 or 1 because the loop stops at the first ticked row.
    ''' </summary>
    Dim checkRowCount As Integer
    ''' <summary>
    ''' Refunddate, totalAmount and dtEditFeesDetails are refreshed from the database at the end of
    ''' saveFeesRefund, so they reflect what was just saved.
    ''' </summary>
    Dim Refunddate As String
    Dim totalAmount As Double
    Dim dtEditFeesDetails As DataTable
    ''' <summary>
    ''' Cheque serial number set by saveIssuedCheque and read by saveFeesRefundDet for each cheque
    ''' detail row, so the cheque header must be saved first.
    ''' </summary>
    Dim serNo As Long

    ''' <summary>
    ''' Checks run in a fixed order and only the first failure is reported: member name, at least
    ''' one ticked fee, the amount check, then rules for the chosen payment mode. Cheque mode defers
    ''' to isValidOk. Bank and UPI need a bank selected. Cash, or no mode at all, passes.
    ''' </summary>
    Private Function isValidSave() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            uMsgE("Select Name")
            isValidSave = False
            btnPopMember.Focus()
        ElseIf isCheck() = False Then
            uMsgE("Select Fees")
            isValidSave = False
            dgvFeesCollection.Rows(0).Selected = True
        ElseIf isValidSaveAmt() = False Then

            uMsgE("Invalid amount")
            isValidSave = False

        ElseIf rdbCheque.Checked = True Then
            If isValidOk() Then
                isValidSave = True
            Else
                isValidSave = False
            End If
        ElseIf rdbBank.Checked = True Then
            If ddlBankcollected.SelectedValue = Nothing Then uMsgE("Select Collection Bank") : Return False
            Return True
        ElseIf rdbUPI.Checked = True Then
            If ddlUpiBank.SelectedValue = Nothing Then uMsgE("Select Collection Bank") : Return False
            Return True
        Else
            isValidSave = True
        End If
    End Function
    ''' <summary>
    ''' Returns False when the refund is already cancelled (a CancelStatus 'Y' row exists) and True
    ''' otherwise. It assigns a result only in edit mode, which is the only case where isValidEdit
    ''' calls it.
    ''' </summary>
    Private Function isExistCancel()
        If editMode = True Then
            Dim qry As String
            qry = "SELECT 1 FROM FeesRefund WHERE RefundId=" & RefundId & " AND CancelStatus='Y'"
            cmd = New SqlClient.SqlCommand(qry, conMember)
            If cmd.ExecuteScalar = 1 Then
                isExistCancel = False
            Else
                isExistCancel = True
            End If
        End If
    End Function

    ''' <summary>
    ''' New entries always pass. An existing refund can be edited only while it is not cancelled.
    ''' </summary>
    Private Function isValidEdit() As Boolean
        If editMode = True Then
            If Not isExistCancel() Then
                uMsgE("Can't edit,bill already cancelled")
                isValidEdit = False
            Else
                isValidEdit = True
            End If
        Else
            isValidEdit = True
        End If
    End Function

    ''' <summary>
    ''' A cell counts as ticked if its value equals True, CheckState.Checked or 1, which covers the
    ''' different values a checkbox column can hold.
    ''' </summary>
    Private Function isCheck() As Boolean
        checkRowCount = 0
        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            With dgvFeesCollection(0, i)
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then
                    checkRowCount = checkRowCount + 1
                    Exit For
                End If
            End With
        Next
        If checkRowCount = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Entry point for saving; the caller owns the transaction and its commit or rollback.
    ''' </summary>
    Private Sub save(ByVal sqlTran As SqlClient.SqlTransaction)
        saveFeesRefund(sqlTran)
    End Sub

    ''' <summary>
    ''' Edit mode undoes the old refund before writing the new one.
    ''' </summary>
    Private Sub saveFeesRefund(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim ht As New Hashtable
        Dim qry As String
        ' The closing amounts must be restored before FeesRefundDet is deleted, because
        ' UpdateClosingAmount reads the old refund amount from those detail rows. Deleting first
        ' would add back 0.
        If editMode = True Then
            For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                If dgvFeesCollection.Rows(i).Cells(1).Value <> Nothing Then
                    UpdateClosingAmount(sqlTran, dgvFeesCollection.Rows(i).Cells(1).Value, RefundId)
                End If
            Next
            deleteRecords("FeesRefundDet", "RefundId=" & RefundId, conMember, sqlTran)
            deleteRecords("FeesRefund", "RefundId=" & RefundId, conMember, sqlTran)
            ' The cheque rows are deleted here under the old IssueChequeId. saveIssuedCheque
            ' repeats this delete before it generates a new id.
            If rdbCheque.Checked Then deleteRecords("ChequeIssueRegisterDetails", "IssueChequeId=" & IssueChequeId, conMember, sqlTran) : deleteRecords("ChequeIssueRegister", "IssueChequeId=" & IssueChequeId, conMember, sqlTran)
            MdlAccount.DeleteJournal(joId, sqlTran)

        End If
        ' A new id is taken even in edit mode, so an edited refund is stored under a different
        ' RefundId than before.
        RefundId = getNewId("RefundId", "FeesRefund", conMember, sqlTran)
        ht.Add("RefundId", RefundId)
        ht.Add("RefundNo", strSQL(txtRefundNo.Text))
        ht.Add("RefundSerialNo", txtRefundNo.Text)


        ht.Add("RefundDate", sqlDate(dtpDate.Value, True))
        ht.Add("RefundTime", strSQL(TimeValue(Date.Now)))
        ht.Add("MemberId", memberId)
        ht.Add("TotalAmount", Val(txtTotal.Text))

        ' This call creates the journal and sets joId, and in cheque mode it also saves the cheque
        ' header and sets IssueChequeId and serNo. saveFeesRefundDet relies on all of these.
        ht = getPaymentModeDetails(ht, sqlTran)

        ht.Add("Remarks", IIf(Trim(String.IsNullOrWhiteSpace(txtRemarks.Text)), System.DBNull.Value, strSQL(txtRemarks.Text)))

        ht.Add("CancelStatus", strSQL("N"))
        ht.Add("CreateUserId", gLoginUserId)
        ht.Add("CreateDateTime", strSQL(Now))
        saveRecords("FeesRefund", ht, "", conMember, sqlTran)
        ' In edit mode the update audit fields are added to the same hashtable, and saveRecords is
        ' called again with a RefundId condition on the row just inserted.
        If editMode = True Then
            ht.Add("UpdateUserId", gLoginUserId)
            ht.Add("UpdateDateTime", strSQL(Now))
            saveRecords("FeesRefund", ht, "RefundId=" & RefundId, conMember, sqlTran)
        End If
        ' joId is passed as journalId, but the credit side inside saveFeesRefundDet reads the joId
        ' field directly. Both hold the same value here.
        saveFeesRefundDet(joId, sqlTran, memberId)

        Dim qry1 As String
        Dim dtTable As New DataTable

        ' Re-reads the saved header so that the date, formatted day/month-abbreviation/year with
        ' slashes, and the total come from the database instead of the form.
        qry = "SELECT FeesRefund.RefundId,RefundNo,MemberName,Member.MemberId,MembershipNo" & _
              " ,REPLACE(CONVERT(VARCHAR(11),RefundDate,106),' ','/') AS RefundDate , RefundTime,PaymentMode " & _
              " ,TotalAmount,FeesRefund.Remarks,CancelStatus,JoId,IssueChequeId " & _
            " From FeesRefund INNER JOIN Member ON " & _
              " FeesRefund.MemberId = Member.MemberId WHERE " & _
              " FeesRefund.RefundId=" & RefundId

        dtTable = getDataTable(qry, conMember, sqlTran)

        If dtTable.Rows.Count > 0 Then
            Refunddate = dtTable.Rows(0)("RefundDate")
            totalAmount = dtTable.Rows(0)("TotalAmount")
        End If

        ' The saved detail rows joined to Fees give FeesName and CmpAcId for each refunded fee.
        qry1 = "SELECT FeesRefund.RefundId,Fees.FeesId,FeesName,CmpAcId,Amount " & _
               " FROM FeesRefundDet " & _
                " INNER JOIN FeesRefund ON FeesRefundDet.RefundId=FeesRefund.RefundId " & _
                " INNER JOIN Fees ON FeesRefundDet.FeesId=Fees.FeesId" & _
                " WHERE FeesRefund.RefundId=" & RefundId

        dtEditFeesDetails = New DataTable
        dtEditFeesDetails = getDataTable(qry1, conMember, sqlTran)
    End Sub

    ''' <summary>
    ''' Reverses an earlier refund for one fee by adding its stored amount back to the member's
    ''' closing amount. Example: ClAmount 200 and an old refund of 50 give 250. If there is no
    ''' detail row, 0 is added. If there is no MemberOpeningAmount row, nothing changes. The member
    ''' comes from the form's memberId, not from a parameter.
    ''' </summary>
    Private Function UpdateClosingAmount(ByVal sqlTran As SqlClient.SqlTransaction, Feesid As Integer, refundIdValue As Long) As Double
        Dim qry As String

        Dim cmd As New SqlClient.SqlCommand
        Dim dAdapt As New SqlClient.SqlDataAdapter
        Dim data As New DataSet
        Dim dt As New DataTable
        Dim paidAmt As Double
        Dim balanceamount As Double

        qry = "SELECT Amount FROM FeesRefundDet " & _
                    "WHERE FeesId = " & Feesid & _
                    " AND RefundId = " & refundIdValue


        cmd = New SqlClient.SqlCommand(qry, conMember, sqlTran)
        dAdapt = New SqlClient.SqlDataAdapter(cmd)
        dAdapt.Fill(data)

        If data.Tables(0).Rows.Count > 0 Then
            paidAmt = data.Tables(0).Rows(0)("Amount")
        Else
            paidAmt = 0
        End If

        qry = "SELECT ClAmount FROM MemberOpeningAmount" & _
        " WHERE FeesId = " & Feesid & _
        " AND MemberId = " & memberId

        dt = getDataTable(qry, conMember, sqlTran)
        If dt.Rows.Count > 0 Then
            balanceamount = dt.Rows(0)("ClAmount")
            balanceamount = balanceamount + paidAmt
            ' A negative result raises error -9999 ("Not Enough Amount"), which ends the save with
            ' an error.
            If balanceamount >= 0 Then
                qry = "UPDATE MemberOpeningAmount SET ClAmount = " & balanceamount & _
                      " WHERE FeesId = " & Feesid & _
                      " AND MemberId = " & memberId
                cmd = New SqlClient.SqlCommand(qry, conMember, sqlTran)
                cmd.ExecuteNonQuery()
            Else
                Err.Raise(-9999, , "Not Enough Amount")
            End If
        End If
    End Function

    ''' <summary>
    ''' Lowers a member's closing amount for one fee by the refunded amount. Example: ClAmount 300
    ''' and a refund of 120 leave 180. A refund of 350 would leave -50, which raises "Not Enough
    ''' Amount" and ends the save with an error.
    ''' </summary>
    Private Sub UpdateRefundableFeesClosingAmount(ByVal sqlTran As SqlClient.SqlTransaction, ByVal billNoid As Long, ByVal Amt As Double,
                                       ByVal Feesid As Integer, ByVal refundMemberId As Integer)

        Dim cls_qry As String
        Dim dt As New DataTable
        Dim Balanceamount As Double
        Dim htUpdateClosing As New Hashtable
        cls_qry = "SELECT ClAmount FROM MemberOpeningAmount" & _
        " WHERE FeesId = " & Feesid & _
        " AND MemberId = " & refundMemberId

        dt = getDataTable(cls_qry, conMember, sqlTran)
        If dt.Rows.Count > 0 Then
            Balanceamount = dt.Rows(0)("ClAmount")
            Balanceamount = Balanceamount - Amt

            If Balanceamount >= 0 Then
                cls_qry = "UPDATE MemberOpeningAmount SET ClAmount = " & Balanceamount & _
                          " WHERE FeesId = " & Feesid & _
                          " AND MemberId = " & refundMemberId
                Dim command As New SqlClient.SqlCommand(cls_qry, conMember, sqlTran)
                command.ExecuteNonQuery()
            Else
                Err.Raise(-9999, , "Not Enough Amount")
            End If
        Else

            Dim OpeningId As Long
            Dim opamount As Double = 0


            OpeningId = getNewUnreservedId("OpeningId", "MemberOpeningAmount", conMember, sqlTran)
            htUpdateClosing.Add("OpeningId", OpeningId)
            htUpdateClosing.Add("MemberId", refundMemberId)
            htUpdateClosing.Add("FeesId", Feesid)
            htUpdateClosing.Add("OpAmount", opamount)
            htUpdateClosing.Add("ClAmount", Amt)
            saveRecords("MemberOpeningAmount", htUpdateClosing, "", conMember, sqlTran)


        End If
    End Sub
    ''' <summary>
    ''' Grid columns used: 0 is the tick box, 1 is FeesId, 3 is the account id to debit, and 4 is
    ''' the amount. Only ticked rows with a FeesId are saved.
    ''' </summary>
    Private Sub saveFeesRefundDet(ByVal journalId As Long, ByVal sqlTran As SqlClient.SqlTransaction, ByVal refundMemberId As Integer)
        Dim dt As New DataTable
        Dim ht As New Hashtable
        Dim vDr As Long
        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            With dgvFeesCollection(0, i)
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then


                    If dgvFeesCollection.Rows(i).Cells(1).Value <> Nothing Then
                        ht = New Hashtable
                        ht.Add("RefundId", RefundId)
                        ht.Add("FeesId", dgvFeesCollection.Rows(i).Cells(1).Value)
                        ht.Add("Amount", Val(dgvFeesCollection.Rows(i).Cells(4).Value))

                        ' The closing-amount check runs before the detail row is inserted. If it
                        ' raises an error, this row is never written.
                        UpdateRefundableFeesClosingAmount(sqlTran, RefundId, dgvFeesCollection.Rows(i).Cells(4).Value, dgvFeesCollection.Rows(i).Cells(1).Value, refundMemberId)

                        saveRecords("FeesRefundDet", ht, "", conMember, sqlTran)

                        If rdbCash.Checked = True Then
                            Debit(journalId, dgvFeesCollection.Rows(i).Cells(3).Value, dgvFeesCollection.Rows(i).Cells(4).Value, sqlTran) 'Debit 

                        ElseIf rdbCheque.Checked = True Then

                            ht = New Hashtable
                            ht.Add("IssueChequeId", IssueChequeId)
                            ht.Add("ChequeSerNo", serNo)
                            ht.Add("CmpAcId", dgvFeesCollection.Rows(i).Cells(3).Value)
                            ht.Add("Amount", Val(dgvFeesCollection.Rows(i).Cells(4).Value))

                            saveRecords("ChequeIssueRegisterDetails", ht, "", conMember, sqlTran)
                            Debit(journalId, dgvFeesCollection.Rows(i).Cells(3).Value, dgvFeesCollection.Rows(i).Cells(4).Value, sqlTran) 'Debit 
                        ElseIf rdbBank.Checked = True Then

                            Debit(journalId, dgvFeesCollection.Rows(i).Cells(3).Value, dgvFeesCollection.Rows(i).Cells(4).Value, sqlTran) 'Debit 
                        ElseIf rdbUPI.Checked = True Then
                            Debit(journalId, dgvFeesCollection.Rows(i).Cells(3).Value, dgvFeesCollection.Rows(i).Cells(4).Value, sqlTran) 'Debit 
                        End If
                    End If
                End If
            End With
        Next

        ' One credit for the whole refund follows the per-row debits. Cash credits account id 1.
        ' The other modes credit the cmpAcId of the selected bank. The credit uses txtTotal, while
        ' the debits use the row amounts.
        If rdbCash.Checked = True Then
            MdlAccount.Credit(joId, 1, Val(txtTotal.Text), sqlTran)
        ElseIf rdbCheque.Checked = True Then

            ' If the bank has no BankMaster row, no credit is posted.
            dt = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlBank.SelectedValue, conMember, sqlTran)

            If dt.Rows.Count > 0 Then
                vDr = dt.Rows(0)("cmpAcId")
                MdlAccount.Credit(joId, vDr, Val(txtTotal.Text), sqlTran)
            End If
        ElseIf rdbBank.Checked = True Then
            dt = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlBankcollected.SelectedValue, conMember, sqlTran)
            If dt.Rows.Count > 0 Then
                vDr = dt.Rows(0)("cmpAcId")
                MdlAccount.Credit(joId, vDr, Val(txtTotal.Text), sqlTran)
            End If

        ElseIf rdbUPI.Checked = True Then
            dt = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlUpiBank.SelectedValue, conMember, sqlTran)
            If dt.Rows.Count > 0 Then
                vDr = dt.Rows(0)("cmpAcId")
                MdlAccount.Credit(joId, vDr, Val(txtTotal.Text), sqlTran)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the payment mode code (C, Q, B or U) and a new journal id to the header hashtable. joId
    ''' is also kept in the form field for saveFeesRefundDet. Bank and UPI also store the selected
    ''' bank, and UPI stores its remarks.
    ''' </summary>
    Private Function getPaymentModeDetails(ByVal ht As Hashtable, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As Hashtable
        If rdbCash.Checked = True Then
            ht.Add("PaymentMode", strSQL("C"))
            joId = Journal(dtpDate.Value, "Refund to Member " & txtName.Text & " (Refund No: " & txtRefundNo.Text & ")", sqlTran)

            ht.Add("JoId", joId)
            Return ht
        ElseIf rdbCheque.Checked = True Then
            ht.Add("PaymentMode", strSQL("Q"))
            joId = Journal(dtpDate.Value, "Refund to Member " & txtName.Text & " (Refund No: " & txtRefundNo.Text & ")", sqlTran)
            ' The cheque header is written here, before the refund header, because the refund
            ' header stores IssueChequeId.
            saveIssuedCheque(sqlTran, joId)
            ht.Add("IssueChequeId", IssueChequeId)
            ht.Add("JoId", joId)

            Return ht
        ElseIf rdbBank.Checked = True Then
            ht.Add("PaymentMode", strSQL("B"))
            joId = Journal(dtpDate.Value, "Refund to Member " & txtName.Text & " (Refund No: " & txtRefundNo.Text & ")", sqlTran)
            ht.Add("JoId", joId)
            ht.Add("CollectedBankId", ddlBankcollected.SelectedValue)
            Return ht
        ElseIf rdbUPI.Checked = True Then
            ht.Add("PaymentMode", strSQL("U"))
            joId = Journal(dtpDate.Value, "Refund to Member " & txtName.Text & " (Refund No: " & txtRefundNo.Text & ")", sqlTran)
            ht.Add("JoId", joId)
            ht.Add("CollectedBankId", ddlUpiBank.SelectedValue)
            ht.Add("UpiRemarks", strSQL(txtUpiRemarks.Text))
            Return ht
        End If
    End Function


    ''' <summary>
    ''' Creates the cheque issue header linked to the refund's journal. The new IssueChequeId and
    ''' serNo stay in form fields for the detail rows and the refund header.
    ''' </summary>
    Private Sub saveIssuedCheque(ByVal sqlTran As SqlClient.SqlTransaction, ByVal chequeJournalId As Long)

        Dim ht As New Hashtable
        Dim narration As String

        If editMode = True Then
            deleteRecords("ChequeIssueRegisterDetails", "IssueChequeId=" & IssueChequeId, conMember, sqlTran)
            deleteRecords("ChequeIssueRegister", "IssueChequeId=" & IssueChequeId, conMember, sqlTran)
        End If

        IssueChequeId = getNewId("IssueChequeId", "ChequeIssueRegister", conMember, sqlTran)
        ht.Add("IssueChequeId", IssueChequeId)
        ' The serial number also serves as DocNo for this cheque entry.
        serNo = getNewId("ChequeSerNo", "ChequeIssueRegister", conMember, sqlTran)
        ht.Add("ChequeSerNo", serNo)
        ht.Add("BankId", ddlBank.SelectedValue)
        ht.Add("ChequeNo", strSQL(txtChequeNo.Text))
        ht.Add("ChequeDate", sqlDate(dtpChequeDate.Value, True))
        ht.Add("IssueDate", sqlDate(dtpDate.Value, True))
        ht.Add("ChequeAmount", strSQL(txtTotal.Text))

        narration = "Refund to Member " & txtName.Text & " (Refund No: " & txtRefundNo.Text & ")"
        ht.Add("Narration", strSQL(narration))

        ht.Add("JoId", chequeJournalId)
        ht.Add("AccountingDate", sqlDate(dtpDate.Value, True))
        ht.Add("DocNo", serNo)
        ht.Add("GP", strSQL("G"))
        saveRecords("ChequeIssueRegister", ht, "", conMember, sqlTran)
    End Sub

    ''' <summary>
    ''' Opens the shared selection dialog over FeesRefund joined to Member, with the newest refund
    ''' numbers first because RefundNo is cast to a number for sorting.
    ''' </summary>
    Private Sub selectFeesCollection()
        With frmSelect
            ' The payment mode is shown as text. Any code other than C, B or U is shown as Cheque.
            .LoadSelectDet("FeesRefund.RefundId", "RefundNo", "REPLACE(CONVERT(VARCHAR(11),RefundDate,106),' ','/')", "MemberName", "TotalAmount", "CASE WHEN PaymentMode = 'C' THEN 'Cash'  " & _
                           " WHEN PaymentMode = 'B' THEN 'Bank'  " & _
                           " WHEN PaymentMode = 'U' THEN 'UPI' " & _
                           " ELSE 'Cheque' END ", "''", "''", "''", "''", "''")


            .currTable = " FeesRefund INNER JOIN Member ON FeesRefund.MemberId=Member.MemberId "
            .currOrderBy = "CAST(RefundNo AS INT) DESC,REPLACE(CONVERT(VARCHAR(11),RefundDate,106),' ','/'),MemberName"
            .IsExtendedSearch = False


            .currLeft = Me.Location.X + 40
            .currTop = Me.Location.Y + 204
            .currConn = conMember

            .currWhere = "1=1"
            .currFormHW(283, 740)
            .currCapName1 = "Refund No."
            .currCapName2 = "Refund Date"
            .currCapName3 = "Name"
            .currCapName4 = "Total Amount"
            .currCapName5 = "Payment Mode"

            ' Only the first five listed columns are visible, which matches currCols = 5. The
            ' unused extra column slots get width 0.
            .currColWidth(1, 1, 1, 1, 1, 0, 0, 0, 0, 0)
            .currCols = 5
            .ShowDialog()
        End With
    End Sub


End Class
