''' <summary>
''' Checks the program's database helpers and the SQL objects its scripts add, with each test
''' starting a session and running its body inside Ui.Run. The first test takes one AreaMaster row
''' through insert, case-insensitive lookup, update inside a transaction, rollback and delete, then
''' writes and reads the registry. The second test checks a stored procedure's result columns, a
''' scalar function and a parameter read.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' The program's own data helpers against the SQL Server stand-in: a reserved-range id, an insert
    ''' with a quote, a case-insensitive lookup, an update rolled back, a delete, the registry.
    ''' </summary>
    <Fact>
    Public Sub HelpersSaveReadAndRollBack()
        Session.Start()
        Ui.Run(Sub()
                   ' The id must come back above 100, which keeps it clear of the reserved low
                   ' ids.
                   Dim id As Long = getNewUnreservedId("AreaId", "AreaMaster")
                   Assert.True(id > 100)
                   Assert.Equal(1, saveRecords("AreaMaster", New Hashtable From {{"AreaId", id}, {"Area", strSQL("O'Neil Street")}}))
                   ' Searching with the case scrambled still finds the id, so the lookup ignores
                   ' case.
                   Assert.Equal(id, findInMaster("AreaMaster", "Area", "AreaId", "o'neil STREET"))
                   Dim tr = conMember.BeginTransaction()
                   ' With a where clause saveRecords updates; with an empty one, as on the next
                   ' line, it inserts.
                   saveRecords("AreaMaster", New Hashtable From {{"Area", strSQL("Renamed")}}, "AreaId=" & id, conMember, tr)
                   ' Inserting the same AreaId again raises SqlException, yet the read that
                   ' follows on the same transaction still sees the update.
                   Assert.Throws(Of SqlClient.SqlException)(Sub() saveRecords("AreaMaster", New Hashtable From {{"AreaId", id}, {"Area", strSQL("Twice")}}, "", conMember, tr))
                   Assert.Equal("Renamed", getValue("AreaMaster", "Area", "AreaId=" & id, conMember, tr))
                   ' After the rollback, a read outside the transaction sees the original name
                   ' again.
                   tr.Rollback()
                   Assert.Equal("O'Neil Street", getValue("AreaMaster", "Area", "AreaId=" & id))
                   Assert.Equal(1, deleteRecords("AreaMaster", "AreaId=" & id))
                   ' Once the row is deleted, findInMaster reports -1.
                   Assert.Equal(-1, findInMaster("AreaMaster", "Area", "AreaId", "O'Neil Street"))
                   setRegistry("BACKUP_PATH", "C:\Backup")
                   Assert.Equal("C:\Backup", getRegistry("BACKUP_PATH"))
                   ' An entry that was never set reads back as Nothing.
                   Assert.Null(getRegistry("NO_SUCH_ENTRY"))
               End Sub)
    End Sub

    ''' <summary>The SQL objects the scripts add answer through a stored procedure call as the screens make it.</summary>
    <Fact>
    Public Sub ProceduresAndFunctionAnswer()
        Session.Start()
        Ui.Run(Sub()
                   Dim cmd As New SqlClient.SqlCommand("SP_MEMBER_DUELIST", conMember) With {.CommandType = CommandType.StoredProcedure}
                   ' Member 0 still yields a result set; the test checks only its column names.
                   cmd.Parameters.AddWithValue("@memberId", 0)
                   cmd.Parameters.AddWithValue("@FeesCategoryId", 1)
                   Dim dt As New DataTable
                   dt.Load(cmd.ExecuteReader())
                   Assert.Equal({"InstallmentId", "InstallmentName", "FeesName", "Amount", "Paid", "Balance"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
                   Assert.Equal("0042", Sql("SELECT dbo.FN_Mmgt_GETPIECECODE('0041')"))
                   Assert.Equal(2, Sql("SELECT COUNT(*) FROM SalutationMaster WHERE SalutationId IN (4, 5)"))
                   Assert.Equal("I", getParams("TYPE_OF_MEMBERS", conMember))
               End Sub)
    End Sub

End Class
