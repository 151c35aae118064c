Imports System.Data.SqlClient

Partial Public Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form
    Implements IObserver

#Region "SAVE"
    ''' <summary>
    ''' Writes the bill and its lines. Cash, bank and UPI post a journal (credit each fee's account,
    ''' debit cash or the bank's account with the bill amount); a cheque is entered in
    ''' ReceivedCheques instead. An edited bill keeps its id: its lines and its journal or cheque
    ''' are written afresh.
    ''' </summary>
    Private Sub save(ByVal transOb As SqlTransaction)
        ' ht collects the header row's columns; only a new bill gets its id, bill number, cancel
        ' status and creator, so an edit leaves those columns as they are stored.
        Dim ht As New Hashtable
        If editMode Then
            ' payMode and joId still hold the stored bill's values here, because they are only
            ' reassigned further down, so the old lines and the old journal or cheque are removed
            ' according to how the bill was first paid, even if the user has since switched mode.
            deleteRecords("MiscFeesCollectionDet", "BillNoId=" & billNoId, conMember, transOb)
            If payMode = "Q" Then deleteChqDet(transOb) Else DeleteJournal(joId, transOb)
        Else
            ' The new id is taken inside the same transaction, and every line written below refers
            ' to it.
            billNoId = getNewId("BillNoId", "MiscFeesCollection", conMember, transOb)
            ht.Add("BillNoId", billNoId)
            ht.Add("BillNo", strSQL(txtBillNo.Text))
            ht.Add("BillSerialNo", txtBillNo.Text)
            ht.Add("CancelStatus", strSQL("N"))
            ht.Add("CreateUserId", gLoginUserId)
            ht.Add("CreateDateTime", strSQL(Now))
        End If
        ht.Add("BillDate", sqlDate(dtpBillDate.Value, True))
        ht.Add("BillTime", strSQL(txtBillTime.Text))
        ' memberId -1 means no member was picked, and Nothing is stored in its place.
        ht.Add("MemberId", IIf(memberId = -1, Nothing, memberId))
        ht.Add("Name", strSQL(txtMemberName.Text))
        ' Val reads the leading number of the text and gives 0 for empty text, so "" saves 0 and
        ' "12abc" saves 12.
        ht.Add("TotalAmount", Val(txtBillAmount.Text))
        ht.Add("BillAmount", Val(txtBillAmount.Text))
        ht.Add("AmtPaid", Val(txtAmountPaid.Text))
        ht.Add("Balance", Val(txtBalance.Text))
        ht.Add("Remarks", strSQL(txtRemarks.Text))
        ' The cheque row must be written first, because saveReceivedCheque sets serNo, which the
        ' bill and each cheque detail line refer to.
        If rbtnByCheque.Checked Then
            payMode = "Q"
            saveReceivedCheque(transOb)
            ht.Add("SerNo", serNo)
        Else
            ' Bank gives B, UPI gives U, and anything else falls to cash, C.
            payMode = IIf(rdbBank.Checked, "B", IIf(rdbUPI.Checked, "U", "C"))
            ' The journal header is created before the loop, because each fee line's Credit and
            ' the final Debit post against joId.
            joId = Journal(dtpBillDate.Value, "Bill No.: " & txtBillNo.Text & ",Name:" & txtMemberName.Text, transOb)
            ht.Add("JoId", joId)
            If payMode = "B" Then ht.Add("CollectedBankId", ddlBankcollected.SelectedValue)
            ' In a single-line If, the colon keeps both Adds under Then, so UpiRemarks is written
            ' only in UPI mode.
            If payMode = "U" Then ht.Add("CollectedBankId", ddlUpiBank.SelectedValue) : ht.Add("UpiRemarks", strSQL(txtUpiRemarks.Text))
        End If
        ht.Add("PaymentMode", strSQL(payMode))
        If editMode Then
            ht.Add("UpdateUserId", gLoginUserId)
            ht.Add("UpdateDateTime", strSQL(Now))
            ' An edit updates the row matched by BillNoId; a new bill passes an empty condition
            ' and is inserted.
            saveRecords("MiscFeesCollection", ht, "BillNoId=" & billNoId, conMember, transOb)
        Else
            saveRecords("MiscFeesCollection", ht, "", conMember, transOb)
        End If
        ' Grid rows with no FeesId are skipped, so a blank row writes nothing and posts nothing.
        For i As Integer = 0 To gvFees.RowCount - 1
            If Not String.IsNullOrWhiteSpace(gvFees.Item(cxFeesId, i).Value) Then
                ht = New Hashtable
                ht.Add("BillNoId", billNoId)
                ht.Add("SlNo", gvFees.Item(cxSlNo, i).Value)
                ht.Add("FeesId", gvFees.Item(cxFeesId, i).Value)
                ht.Add("Amount", Val(gvFees.Item(cxAmount, i).Value))
                saveRecords("MiscFeesCollectionDet", ht, "", conMember, transOb)
                ' A cheque bill splits the cheque amount over the fee accounts in
                ' ReceivedChequeDetails; the other modes credit each fee account in the journal
                ' instead.
                If payMode = "Q" Then
                    ht = New Hashtable
                    ht.Add("SerNo", serNo)
                    ht.Add("CmpAcId", gvFees.Item(cxCmpAcId, i).Value)
                    ht.Add("Amount", Val(gvFees.Item(cxAmount, i).Value))
                    saveRecords("ReceivedChequeDetails", ht, "", conMember, transOb)
                Else
                    Credit(joId, gvFees.Item(cxCmpAcId, i).Value, Val(gvFees.Item(cxAmount, i).Value), transOb)
                End If
            End If
        Next
        ' One debit of the whole bill amount balances the credits only when it equals the sum of
        ' the lines: fee lines of 100 and 50 credit 150, so txtBillAmount must be 150.
        If payMode = "C" Then Debit(joId, gCnstCashAcId, Val(txtBillAmount.Text), transOb)
        If payMode = "B" Then Debit(joId, getBankAcId(ddlBankcollected.SelectedValue, transOb), Val(txtBillAmount.Text), transOb)
        If payMode = "U" Then Debit(joId, getBankAcId(ddlUpiBank.SelectedValue, transOb), Val(txtBillAmount.Text), transOb)
    End Sub

    Private Sub saveReceivedCheque(ByVal transOb As SqlTransaction)
        Dim ht As New Hashtable
        ' serNo is a form field, read later by save for the bill and the cheque details.
        serNo = getNewId("SerNo", "ReceivedCheques", conMember, transOb)
        ht.Add("SerNo", serNo)
        ht.Add("BankId", cmbCollBank.SelectedValue)
        ht.Add("ReceiptDate", sqlDate(dtpBillDate.Value, True))
        ht.Add("ChequeNo", strSQL(txtChequeNo.Text))
        ht.Add("ChequeBank", strSQL(txtChequeBank.Text))
        ht.Add("ChequeDate", sqlDate(dtpChqueDate.Value, True))
        ht.Add("ChequeAmt", Val(txtBillAmount.Text))
        ht.Add("Narration", strSQL("Bill No." & txtBillNo.Text & ",Name:" & txtMemberName.Text))
        ht.Add("Bounds", strSQL("N"))
        ' ReceiptNo is a second new id, numbered separately from SerNo, in the same table.
        ht.Add("ReceiptNo", getNewId("ReceiptNo", "ReceivedCheques", conMember, transOb))
        saveRecords("ReceivedCheques", ht, "", conMember, transOb)
    End Sub

    ''' <summary>
    ''' The company account of a bank; a bank without one stops the transaction.
    ''' </summary>
    Private Function getBankAcId(ByVal bankId As Object, ByVal transOb As SqlTransaction) As Long
        Dim dt As DataTable = getDataTable("SELECT cmpAcId FROM BankMaster WHERE BankId=" & Val(bankId), conMember, transOb)
        ' The error is raised both when no bank row is found and when its account is null, so
        ' Rows(0) is read only after both cases are excluded.
        If dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)("cmpAcId")) Then Err.Raise(-9999, , "Account of the collection bank not found")
        Return dt.Rows(0)("cmpAcId")
    End Function
#End Region

#Region "CANCEL"
    Private Sub updateCashDet(ByVal transOb As SqlTransaction)
        ' A cash bill debited the cash account, so its reversal credits that same account.
        postCancelJournal(transOb, gCnstCashAcId)
    End Sub

    Private Sub updateBankDet(ByVal transOb As SqlTransaction)
        ' As in save, the bank account comes from the bank now selected in ddlBankcollected.
        postCancelJournal(transOb, getBankAcId(ddlBankcollected.SelectedValue, transOb))
    End Sub

    Private Sub updateUPIDet(ByVal transOb As SqlTransaction)
        ' UPI bills were debited to the account of the bank in ddlUpiBank, so the reversal credits
        ' that account.
        postCancelJournal(transOb, getBankAcId(ddlUpiBank.SelectedValue, transOb))
    End Sub

    ''' <summary>
    ''' A cheque bill posted no journal, so cancelling only detaches it from its cheque (deleted by
    ''' deleteChqDet after this), keeping the cheque's details in the C-prefixed columns.
    ''' </summary>
    Private Sub updateChqDet(ByVal transOb As SqlTransaction)
        Dim ht As New Hashtable
        ' Clearing SerNo detaches the bill from the cheque row that is removed afterwards.
        ht.Add("SerNo", Nothing)
        ht.Add("CChequeNo", strSQL(txtChequeNo.Text))
        ht.Add("CChequeDate", sqlDate(dtpChqueDate.Value, True))
        ht.Add("CChequeBank", strSQL(txtChequeBank.Text))
        ht.Add("CBankId", cmbCollBank.SelectedValue)
        ht.Add("CancelUserId", gLoginUserId)
        ht.Add("CancelDateTime", strSQL(Now))
        ht.Add("CancelStatus", strSQL("Y"))
        saveRecords("MiscFeesCollection", ht, "BillNoId=" & billNoId, conMember, transOb)
    End Sub

    ''' <summary>
    ''' The reversing journal of the stored bill: debit each fee's account, credit cash or the bank.
    ''' It is dated with the bill when Params POST_CANCEL_SAME_DATE is true, else with the server
    ''' date.
    ''' </summary>
    Private Sub postCancelJournal(ByVal transOb As SqlTransaction, ByVal creditAcId As Long)
        Dim ht As New Hashtable
        Dim cancelJoId As Long
        ' The lines are read from the stored bill rather than from the grid, so the reversal
        ' matches what was actually posted; the join supplies each fee's account.
        Dim dtLines As DataTable = getDataTable("SELECT Fees.CmpAcId,MFD.Amount FROM MiscFeesCollectionDet AS MFD INNER JOIN Fees ON MFD.FeesId=Fees.FeesId WHERE MFD.BillNoId=" & billNoId, conMember, transOb)
        ' postCancel reads the POST_CANCEL_SAME_DATE setting; its value is converted with CBool.
        If CBool(postCancel(transOb)) Then
            cancelJoId = Journal(dtpBillDate.Value, "Cancel Bill No.: " & txtBillNo.Text & ",Name:" & txtMemberName.Text, transOb)
        Else
            cancelJoId = Journal(getServerDate(), "Cancel Bill No.: " & txtBillNo.Text & ",Name:" & txtMemberName.Text, transOb)
        End If
        For Each dr As DataRow In dtLines.Rows
            Debit(cancelJoId, dr("CmpAcId"), dr("Amount"), transOb)
        Next
        ' Compute returns DBNull when there are no lines, which uNullNum handles; with lines of
        ' 100 and 50 the debits are 100 and 50 and the credit is 150.
        Credit(cancelJoId, creditAcId, uNullNum(dtLines.Compute("SUM(Amount)", "")), transOb)
        ht.Add("CancelJoId", cancelJoId)
        ht.Add("CancelUserId", gLoginUserId)
        ht.Add("CancelDateTime", strSQL(Now))
        ht.Add("CancelStatus", strSQL("Y"))
        ' The bill keeps its original JoId and additionally records the reversing journal in
        ' CancelJoId.
        saveRecords("MiscFeesCollection", ht, "BillNoId=" & billNoId, conMember, transOb)
    End Sub
#End Region

#Region "SMS"
    Private Function isValidSMS() As Boolean
        ' -1 means no member has been picked.
        If memberId = -1 Then
            uMsgE("Select Name")
            btnPopMember.Focus()
            Return False
        End If
        ' dtSMS holds the member's row only when the member has a preferred mobile.
        If dtSMS.Rows.Count = 0 Then
            uMsgE("There is no MobileNo. for the selected member")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the format editor to a new format and reloads this form's format lists.
    ''' </summary>
    Private Sub refreshSMSFormat()
        ' Refilling the list raises its SelectedIndexChanged, whose handler calls back here.
        If refreshingSMSFormat Then Exit Sub
        ' The flag is set before the lists are refilled so that the re-entrant call returns at
        ' once; Finally clears it even if a fill throws.
        refreshingSMSFormat = True
        Try
            formatId = -1
            formtID = -1
            ' Both lists get the same formats: those of this form that have at least one detail
            ' row.
            ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND  FormName=" & strSQL(cnstformCaption), ddlSMSFormat, conMember, False, False, 2, "")
            ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND  FormName=" & strSQL(cnstformCaption), ddlSendSMSFormat, conMember, False, False, 2, "")
            ' The fill may select an item, so the selection and text are cleared afterwards to
            ' leave the editor on a new format.
            ddlSMSFormat.SelectedIndex = -1
            ddlSMSFormat.Text = ""
            uTxtClear(txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)
            chkSelectedContents.Items.Clear()
            ' Only the check marks are cleared; the list of available contents itself stays.
            For i As Integer = 0 To chkContents.Items.Count - 1
                chkContents.SetItemChecked(i, False)
            Next
            editSMS = False
        Finally
            refreshingSMSFormat = False
        End Try
    End Sub

    ''' <summary>
    ''' Guards refreshSMSFormat against being re-entered while it refills the lists.
    ''' </summary>
    Private refreshingSMSFormat As Boolean

    ''' <summary>
    ''' A format needs a name and the Content piece; every text piece selected must be filled and
    ''' every text filled must be selected.
    ''' </summary>
    Private Function isValidSmSFormat() As Boolean
        Dim texts() As TextBox = {txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8}
        ' The two arrays pair by index, so txtFormat2 is checked as "Content" and txtFormat3 as
        ' "Text 2".
        Dim names() As String = {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7"}
        If String.IsNullOrWhiteSpace(ddlSMSFormat.Text) Then
            uMsgE("Enter Format")
            ddlSMSFormat.Focus()
            Return False
        End If
        If chkSelectedContents.Items.Count = 0 Then
            uMsgE(" Select contents to Save")
            chkContents.Focus()
            Return False
        End If
        If Not chkSelectedContents.Items.Contains("Content") Then
            uMsgE("Add Content to Selected Contents")
            chkContents.Focus()
            Return False
        End If
        For i As Integer = 0 To texts.Length - 1
            ' A piece that is selected but empty fails, for example "Text 1" selected with
            ' txtFormat1 blank.
            If String.IsNullOrWhiteSpace(texts(i).Text) And chkSelectedContents.Items.Contains(names(i)) Then
                uMsgE("Enter " & names(i))
                texts(i).Focus()
                Return False
            End If
            ' A piece that is filled but not selected also fails, so every text that is typed must
            ' be sent.
            If Not String.IsNullOrWhiteSpace(texts(i).Text) And Not chkSelectedContents.Items.Contains(names(i)) Then
                uMsgE("Add " & names(i) & " to Selected Contents")
                chkContents.Focus()
                Return False
            End If
        Next
        Return True
    End Function
#End Region

End Class
