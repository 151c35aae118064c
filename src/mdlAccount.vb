''' <summary>
''' Posts double-entry journals and maps between account ids, company account ids, customers and
''' suppliers through the CompanyAcs, CustomerMaster and Suppliermaster tables. Journal creates a
''' header row and returns its new id. Debit, Credit and JournalEntry then add JrnlDet lines under
''' that id, and DeleteJournal removes both. Every database helper takes an optional SqlTransaction,
''' so a caller can pass one transaction through the whole sequence to keep a header and its lines
''' together. The constants are fixed ids for accounts and groups that the lookups expect to find.
''' </summary>
Module MdlAccount
    '''<summary>
    '''Sequence of entry for primary groups in acgroup table.
    ''' For Eg: in table ACGroup, GroupId = 1 
    '''will be a primary group for Fixed Assets (FA)
    '''</summary>
    ''' 
    Public Const gCnstCashAcId = 1
    Public Const gCnstBankChargesAcId = 2
    Public Const gCnstSalesAcId = 3
    Public Const gCnstPurchaseAcId = 4
    Public Const gCnstPurchaseReturnAcId = 5
    Public Const gCnstRoundOffAcId = 6
    Public Const gCnstDiscountRecAcId = 7
    Public Const gCnstDicountGivenAcId = 8
    Public Const gCnstParcelChargeAcId = 9
    Public Const gCnstOtherChargeAcId = 10
    Public Const gCnstAdvanceRecAcId = 11
    Public Const gcnstFineAcId = 12
    Public Const gCnstParentGroupId = 1
    ''' <summary>
    ''' getCustomerCmpAcId uses this company id to pick the customer's account row.
    ''' </summary>
    Public Const gCnstCompanyId As Long = 1
    Public Const gCnstDebtorGroupId As Long = 7
    Public Const gCnstCreditorGroupId As Long = 8
    '#Region "Parent Group Id"
    Public Const gPrimary As Long = 1
    Public Const gAsset As Long = 2
    Public Const gLiability As Long = 3
    Public Const gIncome As Long = 4
    Public Const gExpense As Long = 5
    Public Const gTrading As Long = 6
    Public Enum gEnumPaymentMode
        CashMode = 1
        CreditMode = 2
        CashOnAcMode = 3
    End Enum
    Public Const generalFeeCategoryId As Long = 1


    '#End Region
    Public Function getAccountId(ByVal companyACId As Long, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As Long
        Try
            Dim tblName As String = "CompanyAcs"
            Dim fieldName As String = "AcID"
            Dim conditionStr As String = " CmpAcID =" & companyACId
            ' Reads AcID from the CompanyAcs row whose CmpAcID matches; only an exception from
            ' getValue leads to the error below.
            getAccountId = getValue(tblName, fieldName, conditionStr, , sqlTran)
        Catch ex As Exception
            Err.Raise(-9999, "", "Account Number Corresponding to Account " & companyACId & " not found contact Software vendor", MsgBoxStyle.Critical)
        End Try

    End Function
    Public Function getCustomerCmpAcId(ByVal customerId As Long, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As Long
        Dim strSql = "CustomerMaster INNER JOIN CompanyAcs ON CustomerMaster.CmpAcId = CompanyAcs.CmpAcID"
        Dim fieldName = "CompanyAcs.CmpAcID"
        Dim conditionStr = "CompanyAcs.CmpID = " & gCnstCompanyId & " And CustomerMaster.CustomerId = " & customerId
        Dim strTemp As Long
        strTemp = getValue(strSql, fieldName, conditionStr, , sqlTran)
        ' Unlike the other lookups, a zero result is treated as not found and raised as an error.
        If strTemp = 0 Then
            Err.Raise(-9999, , "Customer AccountId Corresponding to the company not found. Contact Software vendor")
        Else
            getCustomerCmpAcId = strTemp
        End If
    End Function
    Public Function getCompanyAccountId(ByVal AcID As Long, ByVal companyId As Long, Optional ByVal tran As SqlClient.SqlTransaction = Nothing) As Long
        Try
            Dim tblName As String = "CompanyAcs"
            Dim fieldName As String = "CmpAcID"
            ' The row is chosen by account and company together.
            Dim conditionStr As String = " AcID = " & AcID & " AND CmpID=" & companyId
            getCompanyAccountId = getValue(tblName, fieldName, conditionStr, , tran)
        Catch ex As Exception
            Err.Raise(-9999, , "Company Account Corresponding to the company " & gCnstCompanyId & " of the Account " & AcID & " not found contact Software vendor", MsgBoxStyle.Critical)
        End Try
    End Function
    ''' <summary>
    ''' Writes one JrnlDet line, and the signed amount decides the side: positive for a debit. AcID
    ''' is stored in the cmpAcID column.
    ''' </summary>
    Public Sub Debit(ByVal joId As Long, ByVal AcID As Long, ByVal Amount As Double, Optional ByVal tran As SqlClient.SqlTransaction = Nothing)
        Dim ht As New Hashtable
        ht.Add("JoID", joId)
        ht.Add("cmpAcID", AcID)
        ht.Add("Amt", Amount)
        saveRecords("JrnlDet", ht, , , tran)
    End Sub
    Public Sub Credit(ByVal joId As Long, ByVal AcID As Long, ByVal Amount As Double, Optional ByVal tran As SqlClient.SqlTransaction = Nothing)
        ' Credits are stored as negative amounts, so a credit of 250 writes -250.
        Call Debit(joId, AcID, Amount * -1, tran)
    End Sub
    Public Sub JournalEntry(ByVal joId As Long, ByVal Amount As Double, ByVal DebitAcID As Long, ByVal CreditAcID As Long, Optional ByVal tran As SqlClient.SqlTransaction = Nothing)
        ' The two lines cancel: with Amount 500, the debit account gets +500 and the credit
        ' account -500, so the journal's lines sum to zero.
        Call Debit(joId:=joId, AcID:=DebitAcID, Amount:=Amount, tran:=tran)
        Call Credit(joId:=joId, AcID:=CreditAcID, Amount:=Amount, tran:=tran)
    End Sub
    Public Function getSupplierCmpAcId(ByVal SupplierId As Long, Optional ByVal tran As SqlClient.SqlTransaction = Nothing) As Long
        Try
            Dim strSql As String = "Suppliermaster"
            Dim fieldName As String = "CmpAcId"
            Dim conditionStr As String = "Supplierid = " & SupplierId
            getSupplierCmpAcId = getValue(strSql, fieldName, conditionStr, , tran)
        Catch ex As Exception
            Err.Raise(-9999, , "supplier A/C Id canot found, Contact Software Vendor")
        End Try
    End Function
    Public Function Journal(ByVal Jodate As Date, ByVal JoNarration As String, Optional ByVal tran As SqlClient.SqlTransaction = Nothing) As Long
        Dim ht As New Hashtable
        Dim JournalId As Long
        ' The new JoID comes from getNewId under the same transaction and is returned, so the
        ' caller can attach detail lines to it.
        JournalId = getNewId("JoID", "Jrnl", , tran)
        ht.Add("JoID", JournalId)
        ht.Add("JoDate", sqlDate(Jodate))
        ht.Add("Narration", strSQL(JoNarration))
        saveRecords("Jrnl", ht, , , tran)
        Journal = JournalId
    End Function
    Public Sub DeleteJournal(ByVal JournalId As Long, Optional ByVal tran As SqlClient.SqlTransaction = Nothing)
        ' Detail lines are deleted before the header so that no JrnlDet row is left pointing at a
        ' removed Jrnl row.
        deleteRecords("JrnlDet", "JoID=" & JournalId, , tran)
        deleteRecords("Jrnl", "JoID=" & JournalId, , tran)
    End Sub
End Module
