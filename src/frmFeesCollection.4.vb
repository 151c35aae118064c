Imports System.Data.SqlClient
Partial Public Class frmFeesCollection
    Inherits Form

    ''' <summary>
    ''' Blocks an edit only in edit mode with cheque payment selected. The collected check runs
    ''' before the bounced check, so a cheque that is both collected and bounced reports
    ''' "collected". In every other mode the edit is allowed.
    ''' </summary>
    Private Function isValidCheque() As Boolean
        If editMode = True And rdbCheque.Checked = True Then
            If Not isValidCollected() Then
                uMsgE("Can't edit,bill already collected")
                Return False
            End If
            If Not isValidBounced() Then
                uMsgE("Can't edit,bill already bounced")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Unlike isValidCheque, only a bounced cheque blocks deletion here. A collected cheque does
    ''' not stop a delete.
    ''' </summary>
    Private Function isValidChequeDelete() As Boolean
        If editMode = True And rdbCheque.Checked = True Then
            If Not isValidBounced() Then
                uMsgE("Can't delete,bill already bounced")
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns False when the ReceivedCheques row for the form's current serNo already has a JoId.
    ''' The callers above reach it only in edit mode with the cheque option checked, which is what
    ''' gives chkQry a value.
    ''' </summary>
    Private Function isValidCollected()
        If editMode Then
            Dim chkQry As String
            If rdbCheque.Checked Then
                chkQry = "SELECT 1 FROM ReceivedCheques WHERE SerNo=" & serNo & " AND JoId IS NOT NULL"
            End If
            cmd = New SqlCommand(chkQry, conMember)
            ' When no row matches, ExecuteScalar yields Nothing. That does not equal 1, so the
            ' method returns True.
            If cmd.ExecuteScalar = 1 Then
                Return False
            End If
            Return True
        End If
    End Function
    ''' <summary>
    ''' Same pattern as isValidCollected, but it looks for Bounds='Y' on the cheque identified by
    ''' serNo. A match returns False.
    ''' </summary>
    Private Function isValidBounced()
        If editMode Then
            Dim chkQry As String
            If rdbCheque.Checked Then
                chkQry = "SELECT 1 FROM ReceivedCheques WHERE SerNo=" & serNo & " AND Bounds='Y'"
            End If
            cmd = New SqlCommand(chkQry, conMember)
            If cmd.ExecuteScalar = 1 Then
                Return False
            End If
            Return True
        End If
    End Function
    ''' <summary>
    ''' Reports whether at least one grid row has its tick column (column 1) set. The cell value
    ''' counts as ticked if it equals True, CheckState.Checked or 1. Because of Exit For, the shared
    ''' checkRowCount field ends at 0 or 1, never the real number of ticked rows.
    ''' </summary>
    Private Function isCheck() As Boolean
        checkRowCount = 0
        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            With dgvFeesCollection(1, i)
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
    ''' Entry point for the save, run inside the caller's transaction. Everything below shares that
    ''' sqlTran, so any raised error leaves all of the writes in that one transaction.
    ''' </summary>
    Private Sub save(ByVal sqlTran As SqlClient.SqlTransaction)
        '--dependent function call
        saveFeesCollection(sqlTran)
    End Sub

    ''' <summary>
    ''' Saves a bill in three steps. In edit mode it first undoes the old bill. It then inserts a
    ''' new header under a fresh BillNoId and writes the detail lines and ledger entries through
    ''' saveFeesCollectionDet. Finally it reloads the saved bill into form fields and
    ''' dtEditFeesDetails.
    ''' </summary>
    Private Sub saveFeesCollection(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim ht As New Hashtable, qry As String, qryDT As DataTable
        If editMode Then
            For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                ' This loop must run before the deletes below. UpdateClosingAmount reads the old
                ' FeesCollectionDet amounts, which are still stored under the old billNoId. Rows
                ' are taken whether or not they are ticked; only a filled installment (cell 2) and
                ' fee (cell 4) are required.
                If dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And Not IsDBNull(dgvFeesCollection.Rows(i).Cells(4).Value) Then
                    If isRefundablefee(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value) Then
                        UpdateClosingAmount(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value, billNoId, dgvFeesCollection.Rows(i).Cells(2).Value)
                    End If
                End If
            Next
            ' Removes the old detail and header rows so the bill can be written again from the
            ' grid. For cheque bills the old journal is left alone, because the cheque records are
            ' replaced in saveReceivedCheque instead.
            deleteRecords("FeesCollectionDet", "BillNoId=" & billNoId, conMember, sqlTran)
            deleteRecords("FeesCollection", "BillNoId=" & billNoId, conMember, sqlTran)
            If rdbCheque.Checked = False Then
                DeleteJournal(joId, sqlTran)
            End If
        End If
        ' A new id is taken even when editing, so an edited bill is stored under a new BillNoId.
        ' The billNoId field changes from here on.
        billNoId = getNewId("BillNoId", "FeesCollection", conMember, sqlTran)
        ht.Add("BillNoId", billNoId)
        ht.Add("BillNo", strSQL(txtBillNo.Text))
        ht.Add("BillSerialNo", txtBillNo.Text)
        ht.Add("BillDate", sqlDate(dtpDate.Value, True))
        ht.Add("BillTime", strSQL(TimeValue(Date.Now)))
        ht.Add("MemberId", memberId)
        ht.Add("TotalAmount", Val(txtTotal.Text))
        ht.Add("Fine", Val(txtFine.Text))
        ht.Add("Discount", Val(txtDiscount.Text))
        ht.Add("BillAmount", Val(txtNetAmount.Text))
        ' Must run before saveFeesCollectionDet. It sets joId for cash, bank and UPI, or serNo for
        ' cheque, and the detail save posts against whichever one was set.
        ht = getPaymentModeDetails(ht, sqlTran)
        ht.Add("Remarks", IIf(Trim(String.IsNullOrWhiteSpace(txtRemarks.Text)), System.DBNull.Value, strSQL(txtRemarks.Text)))
        ht.Add("CancelStatus", strSQL("N"))

        ht.Add("CreateUserId", gLoginUserId)
        ht.Add("CreateDateTime", strSQL(Now))
        ' An empty condition is passed here. In edit mode the same hashtable is then saved again
        ' with the update user and time added, using the new BillNoId as the condition.
        saveRecords("FeesCollection", ht, "", conMember, sqlTran)
        If editMode Then
            ht.Add("UpdateUserId", gLoginUserId)
            ht.Add("UpdateDateTime", strSQL(Now))
            saveRecords("FeesCollection", ht, "BillNoId=" & billNoId, conMember, sqlTran)
        End If
        ' The form's joId is passed in as journalId. The per-row credits use that parameter, while
        ' the fine, discount and net entries use joId directly, so both refer to the same journal.
        saveFeesCollectionDet(joId, sqlTran, memberId)
        qryDT = New DataTable
        ' CONVERT style 106 gives day, short month and year separated by spaces. REPLACE turns
        ' those spaces into slashes, and the result is read back as text into billdate.
        qry = "SELECT FeesCollection.BillNoId,BillNo,MemberName,Member.MemberId,MembershipNo ,REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/') AS BillDate , BillTime,PaymentMode ,TotalAmount,Fine,Discount ,BillAmount,FeesCollection.Remarks,CancelStatus,AmtPaid,Balance,JoId,SerNo,  CChequeNo,CChequeBank,CBankId,REPLACE(CONVERT(VARCHAR(11),CChequeDate,106),' ','/') AS CChequeDate,FeesCategoryId From  FeesCollection  INNER JOIN Member ON  FeesCollection.MemberId = Member.MemberId WHERE FeesCollection.BillNoId=" & billNoId
        qryDT = getDataTable(qry, conMember, sqlTran)
        If qryDT.Rows.Count > 0 Then
            billdate = qryDT.Rows(0)("BillDate")
            fine = qryDT.Rows(0)("Fine")
            discount = qryDT.Rows(0)("Discount")
            netAmount = qryDT.Rows(0)("BillAmount")
        End If
        ' Reloads the saved lines, joined to their installment and fee names, into
        ' dtEditFeesDetails for later editing.
        qry = "SELECT FeesCollection.BillNoId,Installment.InstallmentId,InstallmentName,Fees.FeesId,FeesName,CmpAcId,Amount FROM FeesCollectionDet " & _
            " INNER JOIN FeesCollection ON FeesCollectionDet.BillNoId=FeesCollection.BillNoId " & _
            " INNER JOIN Installment ON FeesCollectionDet.InstallmentId=Installment.InstallmentId " & _
            " INNER JOIN Fees ON FeesCollectionDet.FeesId=Fees.FeesId" & _
            " WHERE FeesCollection.BillNoId=" & billNoId
        dtEditFeesDetails = New DataTable
        dtEditFeesDetails = getDataTable(qry, conMember, sqlTran)
    End Sub
    ''' <summary>
    ''' Reverses one refundable fee line from the member's running balance. It reads the line's
    ''' Amount (0 if the line is missing) and subtracts it from MemberOpeningAmount.ClAmount. For
    ''' example, ClAmount 500 minus 200 writes back 300, while 150 minus 200 gives -50 and raises
    ''' "Not Enough Amount", which aborts the save. If the member has no balance row, nothing
    ''' changes. The member comes from the form's memberId field, not from a parameter.
    ''' </summary>
    Private Function UpdateClosingAmount(sqlTran As SqlTransaction, Feesid As Integer, billNoid As Int64, installmentId As Long) As Double
        '--create command object and assign dataset
        Dim cmdSelect As New SqlCommand
        Dim da As New SqlDataAdapter
        Dim ds As New DataSet
        Dim strSelect As String
        Dim dtMemberOpening As New DataTable
        Dim ClosingAmount As Double
        Dim BillAmount As Double

        Dim FeesCollDetAmt As Double

        strSelect = ("SELECT " & "Amount" & " FROM FeesCollectionDet WHERE FeesId = " & Feesid & " AND BillNoId = " & billNoid & " AND InstallmentId = " & installmentId)
        cmdSelect = New SqlCommand(strSelect, conMember, sqlTran)
        da = New SqlDataAdapter(cmdSelect)

        da.Fill(ds)

        If (ds.Tables(0).Rows.Count > 0) Then
            FeesCollDetAmt = ds.Tables(0).Rows(0).Item("Amount")
        Else
            FeesCollDetAmt = 0
        End If

        strSelect = ("SELECT " & "ClAmount" & " FROM MemberOpeningAmount WHERE FeesId = " & Feesid & " AND MemberId = " & memberId)
        dtMemberOpening = getDataTable(strSelect, conMember, sqlTran)
        If (dtMemberOpening.Rows.Count > 0) Then
            ClosingAmount = dtMemberOpening.Rows(0).Item("ClAmount")
            ClosingAmount = ClosingAmount - FeesCollDetAmt
            If ClosingAmount >= 0 Then
                strSelect = "UPDATE MemberOpeningAmount SET ClAmount = " & ClosingAmount & " WHERE FeesId = " & Feesid & " AND MemberId = " & memberId
                cmdSelect = New SqlCommand(strSelect, conMember, sqlTran)
                cmdSelect.ExecuteNonQuery()
            Else
                Err.Raise(-9999,, "Not Enough Amount")
            End If

        End If
    End Function
    ''' <summary>
    ''' Adds a refundable fee amount to the member's closing balance, e.g. 300 + 200 writes 500. A
    ''' negative result can occur only when Amt is negative, and it raises the same error as
    ''' UpdateClosingAmount. When no balance row exists, a new one is created with OpAmount 0 and
    ''' ClAmount equal to Amt.
    ''' </summary>
    Private Sub UpdateRefundableFeesClosingAmount(sqlTran As SqlClient.SqlTransaction, billNoid As Int64, Amt As Double, Feesid As Int32, Memberid As Int32)
        Dim strSelect As String, dtMemberOpening As DataTable, ClosingAmount As Double
        dtMemberOpening = New DataTable
        strSelect = "SELECT ClAmount FROM MemberOpeningAmount WHERE FeesId = " & Feesid & " AND MemberId = " & Memberid
        dtMemberOpening = getDataTable(strSelect, conMember, sqlTran)
        If dtMemberOpening.Rows.Count > 0 Then
            ClosingAmount = dtMemberOpening.Rows(0)("ClAmount")
            ClosingAmount = ClosingAmount + Amt
            If ClosingAmount >= 0 Then
                strSelect = "UPDATE MemberOpeningAmount SET ClAmount = " & ClosingAmount & " WHERE FeesId = " & Feesid & " AND MemberId = " & Memberid
                Dim cmdselect As New SqlCommand(strSelect, conMember, sqlTran)
                cmdselect.ExecuteNonQuery()
            Else
                Err.Raise(-9999,, "Not Enough Amount")
            End If
        Else
            Dim htMemberOpening As New Hashtable, MemberOpId As Int64, OpAmount As Double
            OpAmount = 0
            MemberOpId = getNewUnreservedId("OpeningId", "MemberOpeningAmount", conMember, sqlTran)
            htMemberOpening.Add("OpeningId", MemberOpId)
            htMemberOpening.Add("MemberId", Memberid)
            htMemberOpening.Add("FeesId", Feesid)
            htMemberOpening.Add("OpAmount", OpAmount)
            htMemberOpening.Add("ClAmount", Amt)
            saveRecords("MemberOpeningAmount", htMemberOpening, "", conMember, sqlTran)
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the fee's Refundable flag is "Y". If the fee row is missing, no
    ''' Return runs and the Boolean default False is returned.
    ''' </summary>
    Private Function isRefundablefee(sqlTran As SqlClient.SqlTransaction, Feesid As Integer) As Boolean
        Dim qryDt As New DataTable
        qryDt = getDataTable("SELECT Refundable FROM Fees WHERE FeesId = " & Feesid, conMember, sqlTran)
        If qryDt.Rows.Count > 0 Then
            If qryDt.Rows(0).Item("Refundable") = "Y" Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Writes each ticked grid line as a FeesCollectionDet row and raises the member's balance for
    ''' refundable fees. For cash, bank and UPI it credits the line's account (cell 5) with its
    ''' amount (cell 6). For cheque it records the line as a ReceivedChequeDetails row instead.
    ''' </summary>
    Private Sub saveFeesCollectionDet(ByVal journalId As Int64, ByVal sqlTran As SqlClient.SqlTransaction, MemberId As Integer)
        Dim ht As Hashtable, cmpAcId As Int64
        Dim qry As String, qryDT As New DataTable

        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            With dgvFeesCollection(1, i)
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then
                    ' Lines without an installment or a fee are skipped entirely, even when
                    ' ticked. Nothing is written or posted for them.
                    If dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And dgvFeesCollection.Rows(i).Cells(4).Value <> Nothing Then
                        ht = New Hashtable
                        ht.Add("BillNoId", billNoId)
                        ht.Add("InstallmentId", dgvFeesCollection.Rows(i).Cells(2).Value)
                        ht.Add("FeesId", dgvFeesCollection.Rows(i).Cells(4).Value)
                        ht.Add("Amount", Val(dgvFeesCollection.Rows(i).Cells(6).Value))
                        If isRefundablefee(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value) Then
                            UpdateRefundableFeesClosingAmount(sqlTran, billNoId, dgvFeesCollection.Rows(i).Cells(6).Value, dgvFeesCollection.Rows(i).Cells(4).Value, MemberId)
                        End If
                        saveRecords("FeesCollectionDet", ht, "", conMember, sqlTran)
                        If rdbCash.Checked = True Then
                            Credit(journalId, dgvFeesCollection.Rows(i).Cells(5).Value, dgvFeesCollection.Rows(i).Cells(6).Value, sqlTran)
                        ElseIf rdbBank.Checked = True Then
                            Credit(journalId, dgvFeesCollection.Rows(i).Cells(5).Value, dgvFeesCollection.Rows(i).Cells(6).Value, sqlTran)
                        ElseIf rdbUPI.Checked = True Then
                            Credit(journalId, dgvFeesCollection.Rows(i).Cells(5).Value, dgvFeesCollection.Rows(i).Cells(6).Value, sqlTran)
                        ElseIf rdbCheque.Checked = True Then
                            ht = New Hashtable
                            ht.Add("SerNo", serNo)
                            ht.Add("CmpAcId", dgvFeesCollection.Rows(i).Cells(5).Value)
                            ht.Add("Amount", Val(dgvFeesCollection.Rows(i).Cells(6).Value))
                            saveRecords("ReceivedChequeDetails", ht, "", conMember, sqlTran)
                        End If
                    End If
                End If
            End With
        Next
        ' After the lines, cash, bank and UPI each credit the fine and debit the discount against
        ' fixed account ids, then debit the net amount. The journal balances only when net equals
        ' the ticked amounts plus fine minus discount. For example, lines of 1000, fine 50 and
        ' discount 100 give credits of 1050 and debits of 100 + 950.
        If rdbCash.Checked = True Then
            If Val(txtFine.Text) > 0 Then
                Credit(joId, 12, Val(txtFine.Text), sqlTran)
            End If
            If Val(txtDiscount.Text) > 0 Then
                Debit(joId, 8, Val(txtDiscount.Text), sqlTran)
            End If
            Debit(joId, 1, Val(txtNetAmount.Text), sqlTran)
        ElseIf rdbBank.Checked = True Then
            If Val(txtFine.Text) > 0 Then
                Credit(joId, 12, Val(txtFine.Text), sqlTran)
            End If
            If Val(txtDiscount.Text) > 0 Then
                Debit(joId, 8, Val(txtDiscount.Text), sqlTran)
            End If
            ' The debit account is the company account linked to the selected bank. If BankMaster
            ' has no row for that bank, no net debit is posted.
            qryDT = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlBankcollected.SelectedValue, conMember, sqlTran)
            If qryDT.Rows.Count > 0 Then
                cmpAcId = qryDT.Rows(0)("cmpAcId")
                Debit(joId, cmpAcId, Val(txtNetAmount.Text), sqlTran)
            End If
        ElseIf rdbUPI.Checked = True Then
            If Val(txtFine.Text) > 0 Then
                Credit(joId, 12, Val(txtFine.Text), sqlTran)
            End If
            If Val(txtDiscount.Text) > 0 Then
                Debit(joId, 8, Val(txtDiscount.Text), sqlTran)
            End If
            qryDT = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlUpiBank.SelectedValue, conMember, sqlTran)
            If qryDT.Rows.Count > 0 Then
                cmpAcId = qryDT.Rows(0)("cmpAcId")
                Debit(joId, cmpAcId, Val(txtNetAmount.Text), sqlTran)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current bill's lines into FeesCollectionDetDelete under deleteId, with SlNo
    ''' counting from 0. The lines are chosen by the form's billNoId, not by deleteId. Installment
    ''' and fee names are stored as text rather than as ids.
    ''' </summary>
    Private Sub saveFeesCollectionDetDelete(ByVal sqlTran As SqlClient.SqlTransaction, ByVal deleteId As Integer)
        Dim ht As Hashtable, qry As String, qryDT As New DataTable
        qryDT = getDataTable("SELECT FeesCollection.BillNoId,Installment.InstallmentId,InstallmentName,Fees.FeesId,FeesName,CmpAcId,Amount FROM FeesCollectionDet " & _
                " INNER JOIN FeesCollection ON FeesCollectionDet.BillNoId=FeesCollection.BillNoId " & _
                " INNER JOIN Installment ON FeesCollectionDet.InstallmentId=Installment.InstallmentId " & _
                " INNER JOIN Fees ON FeesCollectionDet.FeesId=Fees.FeesId" & _
                " WHERE FeesCollection.BillNoId=" & billNoId, conMember, sqlTran)
        If qryDT.Rows.Count > 0 Then
            For i As Integer = 0 To qryDT.Rows.Count - 1
                ht = New Hashtable
                ht.Add("DeleteId", deleteId)
                ht.Add("SlNo", i)
                ht.Add("InstallmentName", strSQL(qryDT.Rows(i)("InstallmentName").ToString))
                ht.Add("FeesName", strSQL(qryDT.Rows(i)("FeesName").ToString))
                ht.Add("Amount", Val(qryDT.Rows(i)("Amount")))
                saveRecords("FeesCollectionDetDelete ", ht, "", conMember, sqlTran)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds the payment mode code (C, Q, B or U) and that mode's fields to the header hashtable,
    ''' and returns the same hashtable. Cash, bank and UPI create a journal with a bill-number
    ''' narration and store it in joId. Cheque instead creates the cheque record, which sets serNo.
    ''' </summary>
    Private Function getPaymentModeDetails(ByVal ht As Hashtable, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As Hashtable
        If rdbCash.Checked = True Then
            ht.Add("PaymentMode", strSQL("C"))
            ht.Add("AmtPaid", Val(txtAmountPaid.Text))
            ht.Add("Balance", Val(txtBalanceAmount.Text))
            joId = Journal(dtpDate.Value, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name:" & strSQL(txtName.Text), sqlTran)
            ht.Add("JoId", joId)
            Return ht
        ElseIf rdbCheque.Checked = True Then
            saveReceivedCheque(sqlTran)
            ht.Add("PaymentMode", strSQL("Q"))
            ht.Add("SerNo", serNo)
            Return ht
        ElseIf rdbBank.Checked = True Then
            ht.Add("PaymentMode", strSQL("B"))
            ht.Add("CollectedBankId", ddlBankcollected.SelectedValue)
            joId = Journal(dtpDate.Value, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name:" & strSQL(txtName.Text), sqlTran)
            ht.Add("JoId", joId)
            Return ht
        ElseIf rdbUPI.Checked = True Then
            ht.Add("PaymentMode", strSQL("U"))
            ht.Add("CollectedBankId", ddlUpiBank.SelectedValue)
            ht.Add("UpiRemarks", strSQL(txtUpiRemarks.Text))
            joId = Journal(dtpDate.Value, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name:" & strSQL(txtName.Text), sqlTran)
            ht.Add("JoId", joId)
            Return ht
        End If
    End Function
    ''' <summary>
    ''' In edit mode the old cheque and its detail rows under the previous serNo are deleted first.
    ''' Then new SerNo and ReceiptNo values are taken from ReceivedCheques. ChequeAmt is the net
    ''' amount. The fine and discount detail rows are written here, and the per-line rows are added
    ''' later in saveFeesCollectionDet under the same serNo.
    ''' </summary>
    Private Sub saveReceivedCheque(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim ht As New Hashtable

        If editMode Then
            deleteRecords("ReceivedChequeDetails", "SerNo=" & serNo, conMember, sqlTran)
            deleteRecords("ReceivedCheques", "SerNo=" & serNo, conMember, sqlTran)
        End If
        serNo = getNewId("SerNo", "ReceivedCheques", conMember, sqlTran)
        ht.Add("SerNo", serNo)
        ht.Add("BankId", ddlBank.SelectedValue)
        ht.Add("ReceiptDate", sqlDate(dtpDate.Value, True))
        ht.Add("ChequeNo", strSQL(txtChequeNo.Text))
        ht.Add("ChequeBank", strSQL(txtChequeBank.Text))
        ht.Add("ChequeDate", sqlDate(dtpChequeDate.Value, True))
        ht.Add("ChequeAmt", Val(txtNetAmount.Text))
        ht.Add("Narration", strSQL("Bill No." & txtBillNo.Text & ",Name:" & txtName.Text))
        ht.Add("Bounds", strSQL("N"))
        ' ReceiptNo is numbered independently of SerNo, though both come from the same table.
        ReceiptNo = getNewId("ReceiptNo", "ReceivedCheques", conMember, sqlTran)
        ht.Add("ReceiptNo", ReceiptNo)
        saveRecords("ReceivedCheques", ht, "", conMember, sqlTran)

        If Val(txtFine.Text) > 0 Then
            ht = New Hashtable
            ht.Add("SerNo", serNo)
            ht.Add("CmpAcId", 12)
            ht.Add("Amount", Val(txtFine.Text))
            saveRecords("ReceivedChequeDetails", ht, "", conMember, sqlTran)
        End If
        If Val(txtDiscount.Text) > 0 Then
            ht = New Hashtable
            ht.Add("SerNo", serNo)
            ht.Add("CmpAcId", 8)

            Dim minus As Double

            minus = "-" & Val(txtDiscount.Text)
            ht.Add("Amount", Val(minus))
            saveRecords("ReceivedChequeDetails", ht, "", conMember, sqlTran)
        End If
    End Sub
End Class
