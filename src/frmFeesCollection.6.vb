' Cancels or archives fee-collection bills and runs small checks and list moves on the fee form.
' The cash, bank and UPI cancel routines post a contra journal and mark the FeesCollection header
' cancelled with that journal's id. They then debit each fee line's account and the fine and
' credit the discount and the net amount, so the posting reverses the bill. The cheque routines
' only stamp cancel and cheque fields on the header. SavedeleteTran copies the bill into
' FeesCollectionDelete, then removes its rows. Every database step passes the caller's sqlTran, so
' these writes commit or roll back together, and all of them read form-level state such as
' billNoId, joId, serNo, editMode and dtEditFeesDetails.
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class frmFeesCollection
    Inherits Form

    ''' <summary>
    ''' Reverses a bill in cash mode: one contra journal holds every reversing line, and its id is
    ''' written to the header so the cancellation can be traced to its posting.
    ''' </summary>
    Private Sub cancelCashMode(ByVal sqlTran As SqlTransaction)
        Dim CashMode As Hashtable = New Hashtable
        Dim ContraJoId As Long
        ' The parameter comes back as a String and is used below as a Boolean through implicit
        ' conversion, so a stored value that cannot convert to Boolean raises an exception here.
        Dim canceltime As String = mdlDatabase.getParams("POST_CANCEL_SAME_DATE", conMember, sqlTran)
        ' In edit mode with same-date posting on, the date picker is reset to the original bill
        ' date so the contra journal carries the bill's date; otherwise the server date is used.
        If editMode And canceltime Then dtpDate.Value = billdate
        If canceltime Then
            ContraJoId = Journal(dtpDate.Value, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name: " & strSQL(txtName.Text), sqlTran)
        Else
            ContraJoId = Journal(getServerDate, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name: " & strSQL(txtName.Text), sqlTran)
        End If

        ' These four fields turn the existing header into a cancelled record instead of removing
        ' it; saveRecords with a where clause updates the row for billNoId.
        CashMode.Add("CancelJoId", ContraJoId)
        CashMode.Add("CancelUserId", gLoginUserId)
        CashMode.Add("CancelDateTime", strSQL(Now))
        CashMode.Add("CancelStatus", strSQL("Y"))

        saveRecords("FeesCollection", CashMode, "BillNoId=" & billNoId, conMember, sqlTran)

        'Debit bank or cash account with amount received from member
        For v = 0 To dtEditFeesDetails.Rows.Count - 1
            ' The mode check sits inside the loop, so if Cash is not selected no fee-line debits
            ' are posted, although the header is already marked cancelled.
            If rdbCash.Checked = True Then
                Debit(ContraJoId, dtEditFeesDetails.Rows(v)("CmpAcId"), dtEditFeesDetails.Rows(v)("Amount"), sqlTran)
            End If
        Next
        ' When editing, the fine, discount and net amount saved from the loaded bill overwrite the
        ' textboxes, so the reversal uses the original figures even if the user changed them.
        If editMode Then
            txtFine.Text = fine
            txtDiscount.Text = discount
            txtNetAmount.Text = netAmount
        End If

        ' Worked balance: with fee lines of 500 and 300, a fine of 50, a discount of 100 and a net
        ' of 750, the debits are 500+300+50=850 and the credits are 100+750=850. The journal
        ' balances whenever net equals total plus fine minus discount.
        If Val(txtFine.Text) > 0 Then
            Debit(ContraJoId, 12, Val(txtFine.Text), sqlTran)
        End If

        If Val(txtDiscount.Text) > 0 Then
            Credit(ContraJoId, 8, Val(txtDiscount.Text), sqlTran)
        End If

        ' In cash mode the net amount is credited to ledger 1; the bank and UPI routines credit
        ' the ledger looked up for the chosen bank instead.
        Credit(ContraJoId, 1, Val(txtNetAmount.Text), sqlTran)

    End Sub
    ''' <summary>
    ''' Archives the bill into the delete tables and then removes it. If no header row exists for
    ''' billNoId, nothing happens and no error is raised.
    ''' </summary>
    Private Sub SavedeleteTran(ByVal sqlTran As SqlTransaction)
        Dim deleteCollectionDetails As Hashtable = New Hashtable
        Dim dt2 As New DataTable
        ' Dates come back in SQL Server style 106 (day, month abbreviation, year) with the spaces
        ' replaced by slashes, so they are stored as text in the archive.
        dt2 = getDataTable("SELECT FeesCollection.BillNoId,BillNo,MemberName,Member.MemberId,MembershipNo " & _
                               ",REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/') AS BillDate " & _
                               ", BillTime,PaymentMode " & _
                               ",TotalAmount,Fine,Discount " & _
                               ",BillAmount,FeesCollection.Remarks,CancelStatus,AmtPaid,Balance,JoId,SerNo, " & _
                               " CChequeNo,CChequeBank,CBankId,REPLACE(CONVERT(VARCHAR(11),CChequeDate,106),' ','/') AS CChequeDate," & _
                               "Member.FeesCategoryId,FeesCategory, " & _
                               " CreateUserId,REPLACE(CONVERT(VARCHAR(11),CreateDateTime,106),' ','/') AS CreateDateTime " & _
                               ",CollectedBankId,UpiRemarks" & _
                               " FROM  FeesCollection " & _
                               " INNER JOIN Member ON  FeesCollection.MemberId = Member.MemberId " & _
                               " INNER JOIN FeesCategoryMaster ON Member.FeesCategoryId=FeesCategoryMaster.FeesCategoryId" & _
                               " WHERE FeesCollection.BillNoId=" & billNoId, conMember, sqlTran)
        If dt2.Rows.Count > 0 Then
            ' deleteId is a form-level field; saveFeesCollectionDetDelete below relies on it to
            ' tie the archived detail rows to this archive header.
            deleteId = getNewId("DeleteId", "FeesCollectionDelete", conMember, sqlTran)
            deleteCollectionDetails.Add("DeleteId", deleteId)
            deleteCollectionDetails.Add("DeleteDate", strSQL(Now))
            deleteCollectionDetails.Add("BillNo", strSQL(dt2.Rows(0)("BillNo").ToString))
            ' The serial number is taken from the textbox, not from the loaded row, so it reflects
            ' what the form shows.
            deleteCollectionDetails.Add("BillSerialNo", txtBillNo.Text)
            deleteCollectionDetails.Add("BillDate", strSQL(dt2.Rows(0)("BillDate")))
            deleteCollectionDetails.Add("BillTime", strSQL(TimeValue(dt2.Rows(0)("BillTime"))))
            deleteCollectionDetails.Add("MemberName", strSQL(dt2.Rows(0)("MemberName")))
            deleteCollectionDetails.Add("TotalAmount", Val(dt2.Rows(0)("TotalAmount")))
            deleteCollectionDetails.Add("Fine", Val(dt2.Rows(0)("Fine")))
            deleteCollectionDetails.Add("Discount", Val(dt2.Rows(0)("Discount")))
            deleteCollectionDetails.Add("BillAmount", Val(dt2.Rows(0)("BillAmount")))
            deleteCollectionDetails.Add("PaymentMode", strSQL(dt2.Rows(0)("PaymentMode")))
            ' A non-null SerNo links the bill to a ReceivedCheques row; if no row is found, the
            ' cheque fields are simply left out of the archive.
            If Not IsDBNull(dt2.Rows(0)("SerNo")) Then
                Dim dt As New DataTable
                dt = getDataTable("SELECT JoId,ChequeNo,ChequeBank,REPLACE(CONVERT(VARCHAR(11),ChequeDate,106),' ','/')AS ChequeDate FROM ReceivedCheques WHERE serNo = " & dt2.Rows(0)("SerNo"), conMember, sqlTran)
                If dt.Rows.Count > 0 Then
                    If Not IsDBNull(dt.Rows(0)("JoId")) Then
                        ' A cheque row with a JoId has already been posted, so the delete is
                        ' refused by raising an error before the archive row is saved.
                        Err.Raise(-9999, , "Can't delete,cheque collection already done")
                    Else
                        deleteCollectionDetails.Add("ChequeNo", strSQL(dt.Rows(0)("ChequeNo")))
                        deleteCollectionDetails.Add("ChequeDate", strSQL(dt.Rows(0)("ChequeDate")))
                        deleteCollectionDetails.Add("ChequeBank", strSQL(dt.Rows(0)("ChequeBank")))
                    End If
                End If
            Else

                ' For non-cheque bills the payment-mode letter picks the extra fields to archive:
                ' C keeps paid and balance amounts, while B and U keep the collecting bank, and U
                ' also keeps its remarks.
                If dt2.Rows(0)("PaymentMode") = "C" Then
                    deleteCollectionDetails.Add("AmtPaid", Val(dt2.Rows(0)("AmtPaid")))
                    deleteCollectionDetails.Add("Balance", Val(dt2.Rows(0)("Balance")))
                ElseIf dt2.Rows(0)("PaymentMode") = "B" Then
                    deleteCollectionDetails.Add("CollectedBankId", Val(dt2.Rows(0)("CollectedBankId")))
                ElseIf dt2.Rows(0)("PaymentMode") = "U" Then
                    deleteCollectionDetails.Add("CollectedBankId", Val(dt2.Rows(0)("CollectedBankId")))
                    deleteCollectionDetails.Add("UpiRemarks", strSQL(dt2.Rows(0)("UpiRemarks").ToString))
                End If
            End If
            ' A null Remarks is stored as an empty string rather than a database null.
            deleteCollectionDetails.Add("Remarks", strSQL(IIf(Not IsDBNull(dt2.Rows(0)("Remarks")), dt2.Rows(0)("Remarks").ToString, String.Empty)))
            ' getUserName reads through conReg outside sqlTran, so the creator's name comes from a
            ' separate connection.
            Dim CreateUserName = getUserName(dt2.Rows(0)("CreateUserId"))
            deleteCollectionDetails.Add("CreateUserName", strSQL(CreateUserName))
            deleteCollectionDetails.Add("CreateDateTime", strSQL(dt2.Rows(0)("CreateDateTime")))

            deleteCollectionDetails.Add("DeleteUserId", gLoginUserId)
            deleteCollectionDetails.Add("DeleteDateTime", strSQL(Now))
            saveRecords("FeesCollectionDelete", deleteCollectionDetails, "", conMember, sqlTran)
            ' Detail rows are archived before any deletes, so the archive is complete before the
            ' live rows are removed.
            saveFeesCollectionDetDelete(sqlTran, deleteId)

            ' Each branch deletes FeesCollectionDet before FeesCollection. The journal is removed
            ' only when the radio button that matches the stored mode is checked, and it uses the
            ' form field joId, not the JoId column read above.
            If dt2.Rows(0)("PaymentMode") = "C" Then
                deleteRecords("FeesCollectionDet", "BillNoId=" & billNoId, conMember, sqlTran)
                deleteRecords("FeesCollection", "BillNoId=" & billNoId, conMember, sqlTran)
                If rdbCash.Checked Then
                    DeleteJournal(joId, sqlTran)
                End If

            ElseIf dt2.Rows(0)("PaymentMode") = "B" Then
                deleteRecords("FeesCollectionDet", "BillNoId=" & billNoId, conMember, sqlTran)
                deleteRecords("FeesCollection", "BillNoId=" & billNoId, conMember, sqlTran)
                If rdbBank.Checked Then
                    DeleteJournal(joId, sqlTran)
                End If

            ElseIf dt2.Rows(0)("PaymentMode") = "U" Then
                deleteRecords("FeesCollectionDet", "BillNoId=" & billNoId, conMember, sqlTran)
                deleteRecords("FeesCollection", "BillNoId=" & billNoId, conMember, sqlTran)
                If rdbUPI.Checked Then
                    DeleteJournal(joId, sqlTran)
                End If

            Else
                ' Any mode other than C, B or U falls through here. Only mode Q also clears the
                ' cheque tables, keyed by the form field serNo rather than the SerNo read from
                ' dt2.
                deleteRecords("FeesCollectionDet", "BillNoId=" & billNoId, conMember, sqlTran)
                deleteRecords("FeesCollection", "BillNoId=" & billNoId, conMember, sqlTran)
                If dt2.Rows(0)("PaymentMode") = "Q" Then
                    deleteRecords("ReceivedChequeDetails", "SerNo=" & serNo, conMember, sqlTran)
                    deleteRecords("ReceivedCheques", "SerNo=" & serNo, conMember, sqlTran)
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Returns the user's Name, or Nothing when no Users row matches. It runs on conReg without a
    ''' transaction and closes the reader after one read.
    ''' </summary>
    Private Function getUserName(ByVal Userld As Long) As String
        Dim WhereClauseRole As String = " SELECT Name FROM Users WHERE UserId =" & Userld
        Dim cmdRole As New SqlCommand(WhereClauseRole, conReg)
        Dim m As SqlDataReader = cmdRole.ExecuteReader
        If m.Read Then
            getUserName = m.GetValue(0)
        End If
        m.Close()
    End Function
    ''' <summary>
    ''' Same lookup pattern as getUserName, for BankMaster.BankName; it returns Nothing when the id
    ''' has no row.
    ''' </summary>
    Private Function getCBankName(ByVal CBankId As Long) As String
        Dim WhereClauseRole As String = " SELECT BankName FROM BankMaster WHERE BankId =" & CBankId
        Dim cmdRole As New SqlCommand(WhereClauseRole, conReg)
        Dim m As SqlDataReader = cmdRole.ExecuteReader
        If m.Read Then
            getCBankName = m.GetValue(0)
        End If
        m.Close()
    End Function
    ''' <summary>
    ''' Cancels a cheque bill without any journal posting. SerNo is set to null to detach the header
    ''' from its cheque record, and the cheque number, date, bank and bank id are copied from the
    ''' form.
    ''' </summary>
    Private Sub cancelChequeMode(ByVal sqlTran As SqlTransaction)
        Dim ChequeMode As Hashtable = New Hashtable
        ChequeMode.Add("SerNo", DBNull.Value)
        ChequeMode.Add("CancelUserId", gLoginUserId)
        ChequeMode.Add("CancelDateTime", strSQL(Now))
        ChequeMode.Add("CancelStatus", strSQL("Y"))
        ChequeMode.Add("CChequeNo", strSQL(txtChequeNo.Text))
        ChequeMode.Add("CChequeDate", sqlDate(dtpChequeDate.Value, True))
        ChequeMode.Add("CChequeBank", strSQL(txtChequeBank.Text))
        ChequeMode.Add("CBankId", ddlBank.SelectedValue)
        saveRecords("FeesCollection", ChequeMode, "BillNoId=" & billNoId, conMember, sqlTran)
    End Sub
    ''' <summary>
    ''' Reverses a bill in bank mode. It follows the same steps as cancelCashMode but records the
    ''' collecting bank and credits that bank's company account with the net amount.
    ''' </summary>
    Private Sub cancelBankMode(ByVal sqlTran As SqlTransaction)
        Dim BankMode As Hashtable = New Hashtable
        Dim ContraJoId, cmpAcId As Long
        Dim dtAccount As DataTable
        Dim canceltime As String = mdlDatabase.getParams("POST_CANCEL_SAME_DATE", conMember, sqlTran)
        If editMode And canceltime Then dtpDate.Value = billdate
        If canceltime Then
            ContraJoId = Journal(dtpDate.Value, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name: " & strSQL(txtName.Text), sqlTran)
        Else
            ContraJoId = Journal(getServerDate, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name: " & strSQL(txtName.Text), sqlTran)
        End If

        BankMode.Add("CancelJoId", ContraJoId)
        BankMode.Add("CancelUserId", gLoginUserId)
        BankMode.Add("CancelDateTime", strSQL(Now))
        BankMode.Add("CancelStatus", strSQL("Y"))
        BankMode.Add("CBankId", ddlBankcollected.SelectedValue)
        saveRecords("FeesCollection", BankMode, "BillNoId=" & billNoId, conMember, sqlTran)

        'Debit bank or cash account with amount received from member
        For v = 0 To dtEditFeesDetails.Rows.Count - 1
            If rdbBank.Checked = True Then
                Debit(ContraJoId, dtEditFeesDetails.Rows(v)("CmpAcId"), dtEditFeesDetails.Rows(v)("Amount"), sqlTran)
            End If
        Next

        If editMode Then
            txtFine.Text = fine
            txtDiscount.Text = discount
            txtNetAmount.Text = netAmount
        End If

        If Val(txtFine.Text) > 0 Then
            Debit(ContraJoId, 12, Val(txtFine.Text), sqlTran)
        End If

        If Val(txtDiscount.Text) > 0 Then
            Credit(ContraJoId, 8, Val(txtDiscount.Text), sqlTran)
        End If

        ' The credit account is found through BankMaster for the selected collecting bank. If no
        ' row matches, the net-amount credit is skipped while the other lines stay posted.
        dtAccount = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlBankcollected.SelectedValue, conMember, sqlTran)
        If dtAccount.Rows.Count > 0 Then
            cmpAcId = dtAccount.Rows(0)("cmpAcId")
            Credit(ContraJoId, cmpAcId, Val(txtNetAmount.Text), sqlTran)
        End If

    End Sub
    ''' <summary>
    ''' The UPI counterpart of cancelBankMode: the same journal, header update and postings, with
    ''' the bank taken from ddlUpiBank.
    ''' </summary>
    Private Sub cancelUPIMode(ByVal sqlTran As SqlTransaction)
        Dim UPIMode As Hashtable = New Hashtable
        Dim ContraJoId, cmpAcId As Long
        Dim dtAccount As DataTable
        Dim canceltime As String = mdlDatabase.getParams("POST_CANCEL_SAME_DATE", conMember, sqlTran)
        If editMode And canceltime Then dtpDate.Value = billdate
        If canceltime Then
            ContraJoId = Journal(dtpDate.Value, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name: " & strSQL(txtName.Text), sqlTran)
        Else
            ContraJoId = Journal(getServerDate, "Bill No.: " & strSQL(txtBillNo.Text) & ",Name: " & strSQL(txtName.Text), sqlTran)
        End If
        UPIMode.Add("CancelJoId", ContraJoId)
        UPIMode.Add("CancelUserId", gLoginUserId)
        UPIMode.Add("CancelDateTime", strSQL(Now))
        UPIMode.Add("CancelStatus", strSQL("Y"))
        UPIMode.Add("CBankId", ddlUpiBank.SelectedValue)
        saveRecords("FeesCollection", UPIMode, "BillNoId=" & billNoId, conMember, sqlTran)

        'Debit bank or cash account with amount received from member

        For v = 0 To dtEditFeesDetails.Rows.Count - 1
            If rdbUPI.Checked = True Then
                Debit(ContraJoId, dtEditFeesDetails.Rows(v)("CmpAcId"), dtEditFeesDetails.Rows(v)("Amount"), sqlTran)
            End If
        Next

        If editMode Then
            txtFine.Text = fine
            txtDiscount.Text = discount
            txtNetAmount.Text = netAmount
        End If

        If Val(txtFine.Text) > 0 Then
            Debit(ContraJoId, 12, Val(txtFine.Text), sqlTran)
        End If

        If Val(txtDiscount.Text) > 0 Then
            Credit(ContraJoId, 8, Val(txtDiscount.Text), sqlTran)
        End If

        ' The net amount is credited to the company account mapped to the chosen UPI bank; if no
        ' mapping exists, no credit line is written.
        dtAccount = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId = " & ddlUpiBank.SelectedValue, conMember, sqlTran)
        If dtAccount.Rows.Count > 0 Then
            cmpAcId = dtAccount.Rows(0)("cmpAcId")
            Credit(ContraJoId, cmpAcId, Val(txtNetAmount.Text), sqlTran)
        End If

    End Sub
    ''' <summary>
    ''' Writes exactly the same header update as cancelChequeMode: null SerNo, cancel stamp and
    ''' cheque details. It does not delete any rows.
    ''' </summary>
    Private Sub deleteChequeMode(ByVal sqlTran As SqlTransaction)
        Dim ChequeMode As Hashtable = New Hashtable
        ChequeMode.Add("SerNo", DBNull.Value)
        ChequeMode.Add("CancelUserId", gLoginUserId)
        ChequeMode.Add("CancelDateTime", strSQL(Now))
        ChequeMode.Add("CancelStatus", strSQL("Y"))
        ChequeMode.Add("CChequeNo", strSQL(txtChequeNo.Text))
        ChequeMode.Add("CChequeDate", sqlDate(dtpChequeDate.Value, True))
        ChequeMode.Add("CChequeBank", strSQL(txtChequeBank.Text))
        ChequeMode.Add("CBankId", ddlBank.SelectedValue)
        saveRecords("FeesCollection", ChequeMode, "BillNoId=" & billNoId, conMember, sqlTran)
    End Sub

    ''' <summary>
    ''' Checks Select All only when every row that has a value in column 2 and a non-null column 6
    ''' has its column 1 box ticked. Other rows are ignored, so an empty grid leaves Select All
    ''' checked.
    ''' </summary>
    Private Sub chkFrmAll()
        Dim cnt As Integer
        cnt = 0
        For x = 0 To dgvFeesCollection.Rows.Count - 1
            If dgvFeesCollection.Rows(x).Cells(2).Value <> Nothing And Not IsDBNull(dgvFeesCollection.Rows(x).Cells(6).Value) Then
                If dgvFeesCollection.Item(1, x).Value = False Then
                    cnt = 1
                    Exit For
                End If
            End If
        Next
        If cnt = 0 Then
            chkSelectAll.Checked = True
        Else
            chkSelectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' ExecuteScalar returns Nothing when no row matches, and Nothing = 1 evaluates False, so a
    ''' member with no collections gives False. It uses the shared cmd field on conMember with no
    ''' transaction.
    ''' </summary>
    Private Function isExistMember() As Boolean
        'To check the record exist or not

        Dim query As String = "SELECT 1 FROM FeesCollection WHERE MemberId=" & memberId
        cmd = New SqlCommand(query, conMember)
        If cmd.ExecuteScalar() = 1 Then
            isExistMember = True
        Else
            isExistMember = False
        End If
    End Function
    ''' <summary>
    ''' Finds the first ticked row whose columns 2 and 4 are filled and whose amount in column 6 is
    ''' zero or less. That cell is selected and the function returns False; otherwise it returns
    ''' True.
    ''' </summary>
    Private Function isValidSaveAmt() As Boolean
        Dim cnt As Integer = 0
        For i = 0 To dgvFeesCollection.Rows.Count - 1
            With dgvFeesCollection.Item(1, i) ' If select checkbox is checked
                If (.Value = True Or .Value = Windows.Forms.CheckState.Checked Or .Value = 1) Then
                    ' Check if amount is <=0
                    If ((dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And (dgvFeesCollection.Rows(i).Cells(4).Value <> Nothing)) Then
                        If dgvFeesCollection.Rows(i).Cells(6).Value <= 0 Then
                            dgvFeesCollection.Rows(i).Cells(6).Selected = True
                            cnt = 1
                            Exit For
                        End If
                    End If
                End If
            End With
        Next
        If cnt = 1 Then
            isValidSaveAmt = False
        Else
            isValidSaveAmt = True
        End If

    End Function
    Private Function isValidSend() As Boolean
        ' IsNullOrWhiteSpace gives a Boolean, Trim turns it into "True" or "False", and If
        ' converts that back, so the test is true exactly when the name is blank.
        If Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            uMsgE("Select Name")
            isValidSend = False
            btnPopMember.Focus()
        Else
            isValidSend = True
        End If
    End Function
    ''' <summary>
    ''' Returns True at the first checked item. An empty list or one with nothing checked falls
    ''' through to the Boolean default, False.
    ''' </summary>
    Private Function isValidSelected(ByVal chkListBox As CheckedListBox) As Boolean
        Dim i As Integer
        With chkListBox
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
    ''' Shows an error and returns False when nothing in chkContents is checked.
    ''' </summary>
    Private Function isValidAdd() As Boolean
        If isValidSelected(chkContents) = False Then
            uMsgE("Select Contents")
            isValidAdd = False
            Exit Function
        Else
            isValidAdd = True
        End If
    End Function
    ''' <summary>
    ''' Copies each checked item into chkSelectedContents and unchecks it. The item stays in
    ''' chkContents, so adding it again produces a duplicate.
    ''' </summary>
    Private Sub addContents()
        Dim i As Integer
        If chkContents.Items.Count <> 0 Then
            For i = 0 To chkContents.Items.Count - 1
                If chkContents.GetItemChecked(i) = True Then
                    chkSelectedContents.Items.Add(chkContents.Items(i))
                    chkContents.SetItemChecked(i, False)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows an error and returns False when nothing in chkSelectedContents is checked.
    ''' </summary>
    Private Function isValidRemove() As Boolean
        If isValidSelected(chkSelectedContents) = False Then
            uMsgE("Select Contents")
            isValidRemove = False
            Exit Function
        Else
            isValidRemove = True
        End If
    End Function

    Private Sub removeContents()
        Dim i As Integer
        If chkSelectedContents.Items.Count <> 0 Then
            ' The index advances only when no item is removed, because removing one shifts later
            ' items down. With A and B checked and C not, i stays 0 while A and B are removed, C
            ' is then skipped, i becomes 1 and the loop ends.
            While i <= chkSelectedContents.Items.Count - 1
                If chkSelectedContents.GetItemChecked(i) = True Then
                    chkSelectedContents.Items.Remove(chkSelectedContents.Items(i))
                Else
                    i = i + 1
                End If
            End While
        End If
    End Sub
End Class
