' Brings every company database listed in the FinancialYear table up to the tables, columns,
' procedures and seed rows the application expects, started from the Patch button. RunPatch first
' adds missing Registry and Params rows, then calls one sub per release, oldest first. Each
' release sub reads the database list, points one SqlConnection at each catalog in turn and makes
' create-if-missing changes through shared helpers such as createNewTable, createNewField and
' setRelation. Steps run under On Error Resume Next, and setErrorOut appends each caught error to
' RtbMessage, whose text then decides the final message. Later releases rely on tables made by
' earlier ones, so the call order matters.
Imports System.Data.SqlClient
Imports System.Text
Public Class frmPatch
    ''' <summary>
    ''' Sets the form's title icon when it loads; the empty Catch drops any failure there, so the
    ''' form still opens and the patch can still be started.
    ''' </summary>
    Private Sub frmPatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call showTitleIcon(Me)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Runs the whole patch from the button. If an error reaches the handler below, its description
    ''' replaces the whole message box text and a failure notice is shown in place of the summary
    ''' RunPatch would give.
    ''' </summary>
    Private Sub btnPatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPatch.Click
        On Error GoTo AbortImport
        RunPatch()

        Exit Sub
AbortImport:
        ' Assigning rather than appending means this description replaces any step errors already
        ' logged by setErrorOut.
        RtbMessage.Text = Err.Description
        MessageBox.Show("Patch Execution Failed", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs each step in a fixed order, then judges the result from RtbMessage alone. On Error
    ''' Resume Next lets the run go on to the next release when one release call raises, so later
    ''' releases still get their chance.
    ''' </summary>
    Private Sub RunPatch()

        On Error Resume Next
        ' Registry rows go through conReg and do not depend on the per-database loop, so they are
        ' written before any company database is touched.
        Call updateRegistry()
        ' Params rows go in next, then the release subs below run oldest first. version1_0_11 and
        ' later add rows to SMSProvideMaster, which version1_0_1 creates. version1_0_23 adds
        ' columns to FeesRefund and FeesCollectionDelete, which version1_0_11 and version1_0_18
        ' create. On a fresh database these steps only succeed in this order.
        Call updateParams()
        '*** Call Version Patch method by Ascending Version Name **
        Call version1_0_1()
        Call version1_0_7()
        Call version1_0_9()
        Call version1_0_10()
        Call version1_0_11()
        Call version1_0_12()
        Call version1_0_13()
        Call version1_0_14()
        Call version1_0_18()
        Call version1_0_23()
        ' setErrorOut adds a line for every error a step records, so any logged failure leaves
        ' text here and the run is reported as having problems, even if every later step worked.
        If RtbMessage.Text = "" Then
            MsgBox("Patch execution completed Successfully", MsgBoxStyle.Information)
        Else
            MsgBox("Some Problems in Patch execution", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Adds any missing Params rows to every company database. The database list is read over
    ''' conCompany here, while each release sub reads it over conReg. Rows that already exist keep
    ''' their current values, so settings users have changed survive a rerun of the patch.
    ''' </summary>
    Private Sub updateParams()
        On Error Resume Next
        Err.Clear()
        '*** PARAMETERS TABLE ***
        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conCompany)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        ' With no FinancialYear rows the loop never runs and no database is changed.
        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                ' The server name is fetched again for each database. When it comes back empty,
                ' the connection string has no Data Source part; otherwise that server is named in
                ' it.
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    ' A SqlConnection's ConnectionString can only be set while it is closed, so
                    ' the catalog opened on the previous pass is closed before the next one is
                    ' assigned and opened. The same connection object is reused for every database
                    ' in the loop.
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                ' Each default is inserted only where its key is missing. ORG_DEFAULT_SALUTID
                ' names salutation 5, which version1_0_10 adds later in the same run.
                ' TYPE_OF_MEMBERS 'I' matches the default that version1_0_10 gives the new
                ' Member.TypeOfMember column.
                Call parameterNewEntry("INCLUDE_SENDER_CODE", "0", "Include Sender name", "U", con)
                Call parameterNewEntry("SENDER_CODE", "", "Name of Sender", "U", con)
                Call parameterNewEntry("SENDER_POSITION", "Top", "Postion of Sender name in Message", "U", con)
                Call parameterNewEntry("LASTYEAR_DUE_TRANSFER", "FALSE", "Yearend Process", "P", con)
                Call parameterNewEntry("LASTYEAR_FEESHEDULE_TRANSFER", "FALSE", "Yearend Process", "P", con)
                Call parameterNewEntry("IND_DEFAULT_SALUTID", "1", "Default Salutation for Individual", "U", con)
                Call parameterNewEntry("ORG_DEFAULT_SALUTID", "5", "Default Salutation for Organization", "U", con)
                Call parameterNewEntry("TYPE_OF_MEMBERS", "I", "Type of Members", "U", con)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Adds two Registry entries through conReg when their variable names are absent. The values
    ''' are stored exactly as passed, and an entry that already exists is never overwritten.
    ''' </summary>
    Private Sub updateRegistry()
        Call registryNewEntry("SMS_OPTION_IN_MEMBERSHIP", "}xƒŠ|", "SMS", "P")
        Call registryNewEntry("SMS_ADMINISTRATOR_PASSWORD", "˜", "SMS User Password", "P")
    End Sub

    ''' <summary>
    ''' Replaces a stored procedure. It first looks it up with OBJECT_ID, limited to types P and PC,
    ''' and drops it if found, then runs the full CREATE text. Dropping first is what lets a rerun
    ''' install the current body, since CREATE PROCEDURE fails when the name already exists. There
    ''' is no handler here, so a failure passes up to the caller's error handling.
    ''' </summary>
    Private Sub createProcedure(ByVal procedureName As String, ByVal createStatement As String, ByVal cn As SqlConnection)

        Dim dt As New DataTable
        dt = getDataTable(" SELECT 1 FROM sysobjects WHERE id = OBJECT_ID(" & strSQL((procedureName)) & ") AND type in (N'P', N'PC') ", cn, Nothing)
        If dt.Rows.Count > 0 Then
            ' The name is used as passed, so the bracketed form such as [dbo].[SP_MEMBERWISE_DCB]
            ' goes into the DROP statement unchanged.
            Call ExecuteSqlQuery("DROP PROCEDURE " & procedureName, cn)
        End If

        Call ExecuteSqlQuery(createStatement, cn)

    End Sub

    ''' <summary>
    ''' First release step. In every company database it creates the certificate, SMS provider, SMS
    ''' pack and custom format tables. Each table is created only when absent. Foreign keys and seed
    ''' rows are added only when createNewTable reports it has just made the table, so a rerun skips
    ''' them rather than failing on duplicate constraint names or primary keys.
    ''' </summary>
    Private Sub version1_0_1()
        On Error Resume Next
        Err.Clear()
        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim sqlText As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        sqlText = "SELECT DATABASENAME FROM FinancialYear "
        ' The list of company databases comes from FinancialYear over conReg, one DATABASENAME per
        ' row.
        Cmd = New SqlClient.SqlCommand(sqlText, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()
        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    sqlText = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    sqlText = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = sqlText
                    con.Open()
                Else
                    ' Closing before reassigning is required because the connection string cannot
                    ' change while open; the previous database's connection is ended here.
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = sqlText
                    con.Open()
                End If
                sqlText = " CREATE TABLE CertificateMaster( " & _
                "CertificateId int NOT NULL, " & _
                " CertificateDesc varchar(50) NOT NULL, " & _
                " CONSTRAINT PK_CertificateMaster PRIMARY KEY CLUSTERED  " & _
                " (CertificateId ASC))"
                ' CertificateMaster has no foreign keys, so only the create step and its error
                ' check are needed.
                createNewTable("CertificateMaster", sqlText, con)
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                sqlText = "CREATE TABLE MemberCertificate ( " & _
                "MemberCertificateId int NOT NULL PRIMARY KEY, " & _
                "CertificateId int NOT NULL, " & _
                "MemberId int NOT NULL, " & _
                "TotalPageNo int NOT NULL " & _
                ")"
                ' MemberCertificate references CertificateMaster, created just above, and the
                ' existing Member table. With the default naming the constraints become
                ' FK_CertificateMaster_MemberCertificate_CertificateId and
                ' FK_Member_MemberCertificate_MemberId.
                If createNewTable("MemberCertificate", sqlText, con) Then
                    setRelation("MemberCertificate", "CertificateMaster", "CertificateId", "CertificateId", con)
                    setRelation("MemberCertificate", "Member", "MemberId", "MemberId", con)
                End If
                sqlText = "CREATE TABLE MemberCertificateDet ( " & _
                "MemberCertificateId int NOT NULL, " & _
                "PageNo int NOT NULL " & _
                ")"
                ' MemberCertificateDet links to MemberCertificate, so it must come after that
                ' table in this sequence.
                If createNewTable("MemberCertificateDet", sqlText, con) Then
                    setRelation("MemberCertificateDet", "MemberCertificate", "MemberCertificateId", "MemberCertificateId", con)
                End If
                sqlText = " CREATE TABLE SMSProvideMaster( " & _
                " SMSProviderId int NOT NULL, " & _
                " SMSProvider varchar(100) NOT NULL, " & _
                " SMSProviderShort varchar(5) NOT NULL, " & _
                " CONSTRAINT PK_SMSProvideMaster PRIMARY KEY CLUSTERED " & _
                " (SMSProviderId ASC))"
                If createNewTable("SMSProvideMaster", sqlText, con) Then
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    ' Seed rows go in only when SMSProvideMaster is new. These are ids 1 and 2;
                    ' later versions add ids 3, 4 and 9. Each database gets a fresh Hashtable, as the
                    ' one before leaves its id 2 keys in it.
                    fldValues = New Hashtable
                    fldValues.Add("SMSProviderId", 1)
                    fldValues.Add("SMSProvider", strSQL("Business SMS"))
                    fldValues.Add("SMSProviderShort", strSQL("LM1"))
                    saveRecords("SMSProvideMaster", fldValues, "", con, Nothing)
                    fldValues = New Hashtable
                    fldValues.Add("SMSProviderId", 2)
                    fldValues.Add("SMSProvider", strSQL("http://gjsms.net"))
                    fldValues.Add("SMSProviderShort", strSQL("MOB"))
                    saveRecords("SMSProvideMaster", fldValues, "", con, Nothing)
                End If
                sqlText = " CREATE TABLE SMSPackUserDetails( " & _
                " UserPackId int NOT NULL, " & _
                " SMSProviderId int NOT NULL, " & _
                " SMSLoginUserName varchar(100) NOT NULL, " & _
                " SMSLoginPassword varchar(100) NOT NULL, " & _
                " SenderID varchar(12) NULL, " & _
                " IsActive char(1) NOT NULL, " & _
                " MessageMaxLength int NULL, " & _
                " MessageMaxLengthLimit int NULL, " & _
                " SMSMaxLength int NULL, " & _
                "SMSSegmentMaxLength int NULL, " & _
                " IncludeCountryCode Char(1) NULL " & _
                " CONSTRAINT PK_SMSPackUserDetails PRIMARY KEY CLUSTERED " & _
                " (UserPackId ASC)) "
                ' SMSPackUserDetails links to SMSProvideMaster, which must exist before this
                ' constraint can be added; the default constraint name here is
                ' FK_SMSProvideMaster_SMSPackUserDetails_SMSProviderId.
                If createNewTable("SMSPackUserDetails", sqlText, con) Then
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("SMSPackUserDetails", "SMSProvideMaster", "SMSProviderId", "SMSProviderId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
                sqlText = " CREATE TABLE CustomFormat( " & _
                "FormatId int NOT NULL, " & _
                " FormatName varchar(100) NOT NULL, " & _
                " FormName varchar(100) null, " & _
                " CustomContent varchar(1000) NOT NULL, " & _
                " CONSTRAINT PK_CustomFormat PRIMARY KEY CLUSTERED " & _
                " (FormatId ASC)) "
                ' CustomFormat is created before CustomFormatDet because the detail table's
                ' foreign key refers to it.
                createNewTable("CustomFormat", sqlText, con)
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                sqlText = " CREATE TABLE CustomFormatDet( " & _
                "FormatId int NOT NULL, " & _
                "ContentsId tinyint NOT NULL, " & _
                " Contents varchar(100) NULL, " & _
                " SlOrder tinyint NOT NULL) "
                ' The detail table's link to CustomFormat on FormatId is added only on the run
                ' that creates it.
                If createNewTable("CustomFormatDet", sqlText, con) Then
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("CustomFormatDet", "CustomFormat", "FormatId", "FormatId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
            Next

        End If

    End Sub

    ''' <summary>
    ''' Inserts one Params row on the given connection only when its SKey is absent; an existing row
    ''' keeps its value. Both queries use parameters, so key and value text need no quoting.
    ''' Example: the first run with INCLUDE_SENDER_CODE inserts value 0, and a second run finds the
    ''' key and inserts nothing. A failed insert is appended to the message box.
    ''' </summary>
    Private Sub parameterNewEntry(ByVal SKey As String, ByVal sValue As String, ByVal Description As String, ByVal SAccess As String, ByVal cn As SqlConnection)
        On Error Resume Next

        Dim strSql As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        strSql = "SELECT SKey FROM params WHERE SKey=@SKey"
        Cmd = New SqlClient.SqlCommand(strSql, cn)
        Cmd.Parameters.AddWithValue("@SKey", SKey)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(ds) : da.Dispose()
        If ds.Tables(0).Rows.Count = 0 Then
            strSql = "INSERT INTO Params(SKey, SValue, Description, SAccess)" & _
                     " VALUES(@SKey, @SValue, @Description, @SAccess)"
            Cmd = New SqlClient.SqlCommand(strSql, cn)
            Cmd.Parameters.AddWithValue("@SKey", SKey)
            Cmd.Parameters.AddWithValue("@SValue", sValue)
            Cmd.Parameters.AddWithValue("@Description", Description)
            Cmd.Parameters.AddWithValue("@SAccess", SAccess)
            Cmd.ExecuteNonQuery()
            If Err.Number <> 0 Then Call setErrorOut(Err.Number)
        End If

    End Sub
    ''' <summary>
    ''' Same check-then-insert as parameterNewEntry, but always against the Registry table on
    ''' conReg, not on a per-database connection, so each entry exists once however many company
    ''' databases there are.
    ''' </summary>
    Private Sub registryNewEntry(ByVal VariableName As String, ByVal value As String, ByVal Description As String, ByVal UserType As String)
        On Error Resume Next

        Dim strSql As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        strSql = "SELECT  VariableName FROM Registry WHERE VariableName =@VariableName"
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        Cmd.Parameters.AddWithValue("@VariableName", VariableName)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(ds) : da.Dispose()

        If ds.Tables(0).Rows.Count = 0 Then

            strSql = "INSERT INTO Registry(VariableName,Value,Description,UserType) " & _
           "Values( @VariableName, @Value, @Description, @UserType)"
            Cmd = New SqlClient.SqlCommand(strSql, conReg)
            Cmd.Parameters.AddWithValue("@VariableName", VariableName)
            Cmd.Parameters.AddWithValue("@Value", value)
            Cmd.Parameters.AddWithValue("@Description", Description)
            Cmd.Parameters.AddWithValue("@UserType", UserType)
            Cmd.ExecuteNonQuery()
            If Err.Number <> 0 Then Call setErrorOut(Err.Description)
        End If

    End Sub

    ''' <summary>
    ''' Records the current error by appending a new line with Err.Description to the message box,
    ''' then clearing Err. Clearing is what lets the next If Err.Number check after a later step
    ''' report only that step's own failure. The appended text always comes from Err.Description,
    ''' whatever value is passed in.
    ''' </summary>
    Private Sub setErrorOut(ByVal errorNumber As Object)
        RtbMessage.Text = RtbMessage.Text & vbCrLf & Err.Description : Err.Clear()
    End Sub
    ''' <summary>
    ''' Returns True only when sysobjects held no user table (type U) with that name, in which case
    ''' the CREATE text is run. Returns False when the table already exists, and then createTableQry
    ''' is not run at all. Callers use True to decide whether to add constraints and seed rows. The
    ''' lookup matches on name alone, in whatever database cn is connected to.
    ''' </summary>
    Private Function createNewTable(ByVal tableName As String, ByVal createTableQry As String, ByVal cn As SqlConnection) As Boolean
        Dim Cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim strSql As String
        strSql = "SELECT 1 From sysobjects WHERE TYPE = 'U' AND NAME=@TableName"
        Cmd = New SqlClient.SqlCommand(strSql, cn)
        Cmd.Parameters.AddWithValue("@TableName", tableName)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(ds) : da.Dispose()
        If ds.Tables(0).Rows.Count = 0 Then
            ExecuteSqlQuery(createTableQry, cn)
            createNewTable = True
        Else
            createNewTable = False
        End If
    End Function
    ''' <summary>
    ''' Adds a column when it is missing and returns True; returns False when the column is already
    ''' there. The caller's Err check records any failure of the ALTER.
    ''' </summary>
    Private Function createNewField(ByVal conval As SqlConnection, ByVal tableName As String, ByVal FieldName As String, ByVal fieldType As String, Optional ByVal fieldSize As Integer = -1) As Boolean
        On Error Resume Next
        Dim sqlText As String
        Dim ds As New DataTable
        ' INFORMATION_SCHEMA.COLUMNS is matched on table and column name only; finding a row means
        ' the column exists, and nothing is altered.
        sqlText = "SELECT COLUMN_NAME from INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = " & strSQL(tableName) & " AND COLUMN_NAME = " & strSQL(FieldName)
        ds = getDataTable(sqlText, conval, Nothing)
        If ds.Rows.Count = 0 Then
            ' With the default fieldSize of -1, fieldType is used exactly as given, which is why
            ' callers pass whole definitions. Example: ('Member', 'NomineePhone', 'varchar(50)
            ' NULL') gives ALTER TABLE Member ADD NomineePhone varchar(50) NULL. A size of 20 with
            ' type varchar would give varchar(20).
            If fieldSize = -1 Then
                sqlText = "ALTER TABLE " & tableName & " ADD  " & FieldName & " " & fieldType
            Else
                sqlText = "ALTER TABLE " & tableName & " ADD  " & FieldName & " " & fieldType & "(" & fieldSize & ")"
            End If
            ExecuteSqlQuery(sqlText, conval)
            createNewField = True
        Else
            createNewField = False
        End If
    End Function
    ''' <summary>
    ''' Runs a statement that returns no rows. It uses conVal, or conMember when no connection is
    ''' passed. There is no handler, so a failure is raised to the nearest caller that has one.
    ''' </summary>
    Private Sub ExecuteSqlQuery(ByVal sqlQry As String, Optional ByRef conVal As SqlConnection = Nothing)
        Dim cmd As New SqlCommand
        cmd.CommandText = sqlQry
        If IsNothing(conVal) Then cmd.Connection = conMember Else cmd.Connection = conVal
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Returns True when sysobjects holds no view (type V) with that name. Otherwise it returns the
    ''' function's default of False.
    ''' </summary>
    Private Function createNewView(ByVal ViewName As String, ByVal createViewQry As String, ByVal cn As SqlConnection) As Boolean
        Dim Cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim strSql As String
        strSql = "SELECT 1 From sysobjects " & _
        " WHERE type = 'V' AND name = @ViewName"
        Cmd = New SqlClient.SqlCommand(strSql, cn)
        Cmd.Parameters.AddWithValue("@ViewName", ViewName)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(ds) : da.Dispose()
        If ds.Tables(0).Rows.Count = 0 Then
            Cmd = New SqlClient.SqlCommand(strSql, cn)
            createNewView = True
        End If

    End Function
    Private Sub DeleteField(ByVal tableName As String, ByVal FieldName As String, ByVal cn As SqlConnection)
        Dim Cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim strSql As String
        strSql = "SELECT 1 FROM sysobjects INNER JOIN  " & _
                "sysColumnS ON sysobjects.Id = sysColumnS.Id  " & _
                "WHERE sysobjects.NAME = @TableName AND  " & _
                "sysColumns.Name = @FieldName AND  " & _
                "sysobjects.Type = 'U' "
        Cmd = New SqlClient.SqlCommand(strSql, cn)
        Cmd.Parameters.AddWithValue("@TableName", tableName)
        Cmd.Parameters.AddWithValue("@FieldName", FieldName)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(ds) : da.Dispose()
        If ds.Tables(0).Rows.Count = 0 Then
            Cmd = New SqlClient.SqlCommand(strSql, cn)
        End If
    End Sub
    ''' <summary>
    ''' Adds a foreign key from childTable to masterTable. Without a name it builds
    ''' FK_master_child_masterField, so setRelation("FeesRefund", "BankMaster", "IssueBankId",
    ''' "BankId") gives FK_BankMaster_FeesRefund_BankId. Column names are wrapped in double quotes
    ''' as quoted identifiers. Reusing a name that already exists fails, which is why callers add
    ''' keys only for newly made tables or columns.
    ''' </summary>
    Private Sub setRelation(ByVal childTable As String, ByVal masterTable As String, ByVal childRelField As String, ByVal masterRelField As String, ByVal cn As SqlConnection, Optional ByVal constraintName As String = "")
        On Error GoTo AbortSetRelation
        If constraintName = "" Then constraintName = "FK_" & masterTable & "_" & childTable & "_" & masterRelField
        Dim strSql As String = "ALTER TABLE " & childTable & " ADD CONSTRAINT " & constraintName & _
        " FOREIGN KEY ( """ & childRelField & """) REFERENCES " & masterTable & "(""" & masterRelField & """)"
        ExecuteSqlQuery(strSql, cn)
        Exit Sub
' The error is raised again with its original number and a message naming both tables and both
' fields. The caller's Err check therefore sees it, and setErrorOut logs the fuller text.
AbortSetRelation:
        Err.Raise(Err.Number, , la(childTable, 15, 1) & " and " & la(masterTable, 15, 1) & " " & _
         la(masterRelField, 15, 1) & " <---> " & la(childRelField, 15, 1) & " " & Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Drops the named constraint from childTable. A failure is raised again with the same number,
    ''' prefixed so the log shows which table's relation was kept.
    ''' </summary>
    Private Sub DeleteRelation(ByVal childTable As String, ByVal cn As SqlConnection, ByVal constraintName As String)
        On Error GoTo AbortDeleteRelation
        Dim strSql As String = "ALTER TABLE " & childTable & " DROP CONSTRAINT " & constraintName
        ExecuteSqlQuery(strSql, cn)
        Exit Sub
AbortDeleteRelation:
        Err.Raise(Err.Number, , "Relation Not Deleted - " & la(childTable, 15, 1) & " " & Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Uses the table.index form of DROP INDEX. A failure is raised again with the same number and
    ''' a prefix naming the table.
    ''' </summary>
    Private Sub DeleteIndex(ByVal childTable As String, ByVal cn As SqlConnection, ByVal indexName As String)
        On Error GoTo AbortDeleteRelation
        Dim strSql As String = "DROP INDEX " & childTable & "." & indexName
        ExecuteSqlQuery(strSql, cn)
        Exit Sub
AbortDeleteRelation:
        Err.Raise(Err.Number, , "Index Not Deleted - " & la(childTable, 15, 1) & " " & Err.Description)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Builds the index name from table and field, so ("Member", "MemberName") runs CREATE INDEX
    ''' IX_Member_MemberName ON Member ( MemberName ). There is no existence check, so a second call
    ''' with the same pair fails on the duplicate name.
    ''' </summary>
    Private Sub createIndex(ByVal tableName As String, ByVal FieldName As String, ByVal cn As SqlConnection)
        Dim strsql As String
        strsql = "CREATE INDEX IX_" & tableName & "_" & FieldName & " ON " & tableName & " ( " & FieldName & " )"
        ExecuteSqlQuery(strsql, cn)
    End Sub
    ''' <summary>
    ''' Changes an existing column's definition, returning True only when the ALTER succeeds. When
    ''' the column or table cannot be found, nothing is altered and the result stays False.
    ''' </summary>
    Private Function ModifyFielldType(ByVal cn As SqlConnection, ByVal tableName As String, ByVal FieldName As String, ByVal fieldType As String) As Boolean
        On Error Resume Next
        Dim strsql As String
        Dim Cmd As New SqlClient.SqlCommand
        Dim rs As SqlDataReader
        Dim ds As New DataSet
        ' WHERE 1=2 returns no rows, but the query still fails when the table or column does not
        ' exist. That makes it an existence check that reads no data.
        strsql = "SELECT " & FieldName & " FROM " & tableName & " WHERE 1=2"
        Cmd = New SqlCommand(strsql, cn)
        rs = Cmd.ExecuteReader() : rs.Read() : rs.Close()
        ' Only a column the probe found is altered. If the probe failed, Err is still set here and
        ' the function ends with its default False, so the caller's check logs that failure
        ' instead.
        If Err.Number = 0 Then
            'Modify the field type
            strsql = "ALTER TABLE " & tableName & " ALTER Column " & FieldName & " " & fieldType
            Cmd = New SqlCommand(strsql, cn)
            Cmd.ExecuteNonQuery()
            If Err.Number = 0 Then
                ModifyFielldType = True
            Else
                ' Err is left set, so the caller's Err check reports the ALTER failure.
                ModifyFielldType = False
            End If
        End If
    End Function
    '*******Patch running on the Version 1.0.7****
    Private Sub version1_0_7()
        ' Adds the MembershipCertificate table to each company database. Its link from MemberId to
        ' Member is added only on the run that creates the table. The loop follows the same
        ' connect-per-database pattern as the other release subs.
        On Error Resume Next
        Err.Clear()
        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()
        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    ' The connection left open for the previous database is closed so its
                    ' connection string can be replaced.
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                strSql = " CREATE TABLE MembershipCertificate( " & _
                    "CertificateId int NOT NULL, " & _
                    " MemberId  int not null, " & _
                    " CNoPrefix varchar(8)	null, " & _
                     "CNoSuffix varchar(8)	null, " & _
                     "CNo int not null, " & _
                     "CertificateNo varchar(25)	not null " & _
                     " CONSTRAINT PK_MembershipCertificate PRIMARY KEY CLUSTERED  " & _
                      " (CertificateId ASC))"
                ' The create text has no comma before the CONSTRAINT clause; SQL Server accepts a
                ' table constraint written that way right after the last column.
                If createNewTable("MembershipCertificate", strSql, con) Then
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("MembershipCertificate", "Member", "MemberId", "MemberId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
            Next
        End If
    End Sub

    '*******Patch running on the Version 1.0.9****
    Private Sub version1_0_9()
        ' Adds opening amounts per member and fee, a relationship lookup table, and the father,
        ' spouse and nominee columns on Member to each company database. Every step checks for the
        ' object first, so reruns only add what is still missing.
        On Error Resume Next
        Err.Clear()

        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                strSql = " CREATE TABLE MemberOpeningAmount( " & _
                    "OpeningId int NOT NULL PRIMARY KEY, " & _
                    " MemberId  int NOT NULL, " & _
                    " FeesId int NOT NULL, " & _
                     "OpAmount decimal(18,2) NOT NULL, " & _
                     "ClAmount	decimal(18,2) NOT NULL" & _
                      ")"
                ' MemberOpeningAmount gets two links, to Member and to Fees. Each is followed by
                ' its own Err check, so one failing constraint does not hide the other.
                If createNewTable("MemberOpeningAmount", strSql, con) Then
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("MemberOpeningAmount", "Member", "MemberId", "MemberId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("MemberOpeningAmount", "Fees", "FeesId", "FeesId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If

                strSql = " CREATE TABLE RelationshipMaster( " & _
                "RelationshipId int NOT NULL PRIMARY KEY, " & _
                " RelationshipName varchar(50) not NULL" & _
                ")"
                ' RelationshipMaster is created before the Member columns below because
                ' NomRelationshipId is linked to it.
                createNewTable("RelationshipMaster", strSql, con)
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                createNewField(con, "Member", "FatherName", "varchar(50)	NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "Member", "SpouseName", "varchar(50)	NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                createNewField(con, "Member", "NomineeName", "varchar(50) NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "Member", "NomineeDOB", "smalldatetime NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                ' The foreign key is added only when createNewField reports it has just added
                ' NomRelationshipId. A rerun therefore does not try to add
                ' FK_RelationshipMaster_Member_RelationshipId a second time.
                If createNewField(con, "Member", "NomRelationshipId", "int NULL") Then
                    setRelation("Member", "RelationshipMaster", "NomRelationshipId", "RelationshipId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                ' The remaining nominee columns are added one by one, each with its own Err check,
                ' so one failure does not stop the others.
                createNewField(con, "Member", "NomineeAddress", "varchar(250) NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "Member", "NomineePhone", "varchar(50) NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
            Next
        End If

    End Sub

    '*******Patch running on the Version 1.0.10****
    Private Sub version1_0_10()
        ' Adds salutations 4 and 5, redefines two Member columns, adds type-of-member and strength
        ' columns, and creates MemberContacts in each company database.
        On Error Resume Next
        Err.Clear()

        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim sqlText As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        sqlText = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(sqlText, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    sqlText = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    sqlText = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = sqlText
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = sqlText
                    con.Open()
                End If

                ' Each insert is sent only when its row is missing, so a second run adds nothing.
                sqlText = "IF NOT EXISTS (SELECT 1 FROM SalutationMaster WHERE SalutationId=4) INSERT INTO SalutationMaster(SalutationId,Salutation) Values( " & _
                         strCSV(4, strSQL("NA")) & ")"
                ' strCSV joins the id and the text already quoted by strSQL into the VALUES list.
                Call ExecuteSqlQuery(sqlText, con)
                If Err.Number <> 0 Then Call setErrorOut(Err.Description)

                sqlText = "IF NOT EXISTS (SELECT 1 FROM SalutationMaster WHERE SalutationId=5) INSERT INTO SalutationMaster(SalutationId,Salutation) Values( " & _
                         strCSV(5, strSQL("M/S")) & ")"
                Call ExecuteSqlQuery(sqlText, con)
                If Err.Number <> 0 Then Call setErrorOut(Err.Description)
                ' MemberName is redefined as varchar(100) not null, and Gender as nullable
                ' Char(1). ModifyFielldType alters a column only after its probe finds it.
                ' Failures of either step are logged from Err.Description.
                Call ModifyFielldType(con, "Member", "MemberName", "varchar(100) not null")
                If Err.Number <> 0 Then Call setErrorOut(Err.Description)

                Call ModifyFielldType(con, "Member", "Gender", "Char(1) NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Description)

                '***ADDED FIELDS IN MEMBER 

                createNewField(con, "Member", "TypeOfMember", "char(1) NOT NULL DEFAULT 'I'")
                ' The TypeOfMember column added just above is NOT NULL with DEFAULT 'I'. When SQL
                ' Server adds such a column, existing Member rows take the default, so current
                ' members become type I.
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "Member", "StrengthMale", "smallint NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                createNewField(con, "Member", "StrengthFemale", "smallint NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                sqlText = " CREATE TABLE MemberContacts(" & _
                "MemberId int not null, " & _
                "SlNo tinyint not null, " & _
                "DesignationId int not null, " & _
                "Name	varchar(50)	not null, " & _
                "Address varchar(250) null, " & _
                "Phone varchar(50) null, " & _
                "MobNo varchar(50) null, " & _
                "Email varchar(100) null, " & _
                "PreferedContact char(1) not null)"
                ' MemberContacts links to Member and to DesignationMaster. Neither table is
                ' created in this class, so both must already exist for the constraints to be
                ' added.
                If createNewTable("MemberContacts", sqlText, con) Then
                    setRelation("MemberContacts", "Member", "MemberId", "MemberId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("MemberContacts", "DesignationMaster", "DesignationId", "DesignationId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
            Next
        End If
    End Sub

    '*******Patch running on the Version 1.0.11****
    Private Sub version1_0_11()
        ' Adds the refund header and detail tables and provider row 3 in SMSProvideMaster to each
        ' company database. The provider table comes from version1_0_1, which RunPatch calls
        ' earlier.
        On Error Resume Next
        Err.Clear()

        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()
        Dim cnt As Long
        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If

                strSql = " CREATE TABLE FeesRefund(" & _
                   " RefundId int not null Primary Key," & _
                " RefundNo	varchar(20)	not null," & _
                " RefundSerialNo int not null," & _
                " RefundDate smalldatetime	not null," & _
                " RefundTime varchar(20) not null," & _
                " MemberId	int	not null," & _
                " TotalAmount decimal(18, 2) not null," & _
                " PaymentMode char(1) not null," & _
                " IssueChequeId int null," & _
                " ChequeNo varchar(30) null," & _
                " ChequeDate Smalldatetime null," & _
                " IssueBankId int null," & _
                " Remarks varchar(500) null," & _
                " CreateUserId int not null," & _
                " CreateDateTime smalldatetime not null," & _
                " UpdateUserId int null," & _
                " UpdateDateTime smalldatetime null," & _
                " CancelStatus char(1) not null," & _
                " CancelJoId int null," & _
                " CancelUserId int null," & _
                " CancelDateTime smalldatetime null," & _
                " JoId int	null)"
                ' FeesRefund gets three links. IssueBankId refers to BankMaster.BankId, and
                ' IssueChequeId refers to ChequeIssueRegister. They are added only when the table
                ' is new.
                If createNewTable("FeesRefund", strSql, con) Then
                    setRelation("FeesRefund", "Member", "MemberId", "MemberId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                    setRelation("FeesRefund", "ChequeIssueRegister", "IssueChequeId", "IssueChequeId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                    setRelation("FeesRefund", "BankMaster", "IssueBankId", "BankId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                strSql = " CREATE TABLE FeesRefundDet(" & _
                 " RefundId int not null," & _
                " FeesId int not null," & _
                " Amount decimal(18, 2) not null)"
                If createNewTable("FeesRefundDet", strSql, con) Then
                    ' FeesRefundDet can only link to FeesRefund once that table exists, so it is
                    ' created second.
                    setRelation("FeesRefundDet", "FeesRefund", "RefundId", "RefundId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If

                ' ExecuteScalar returns Nothing when no row matches, which becomes 0 in cnt, and 1
                ' when the row exists. The insert therefore runs only when provider 3 is absent.
                strSql = "SELECT 1 FROM SMSProvideMaster WHERE SMSProviderId = " & 3
                Cmd = New SqlClient.SqlCommand(strSql, con)
                cnt = Cmd.ExecuteScalar
                If cnt = 0 Then
                    strSql = "INSERT INTO SMSProvideMaster(SMSProviderId,SMSProvider,SMSProviderShort) " & _
                                        " VALUES(" & 3 & ",'full2ads','LM3')"
                    Cmd = New SqlClient.SqlCommand(strSql, con)
                    Cmd.ExecuteNonQuery()
                End If
            Next
        End If

    End Sub

    '*******Patch running on the Version 1.0.12****
    Private Sub version1_0_12()
        ' Adds provider row 4 to SMSProvideMaster in each company database, using the same check
        ' as version1_0_11: ExecuteScalar gives Nothing, read as 0, when the id is missing, and
        ' then the insert runs.
        On Error Resume Next
        Err.Clear()

        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()
        Dim cnt As Long
        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                strSql = "SELECT 1 FROM SMSProvideMaster WHERE SMSProviderId = " & 4
                Cmd = New SqlClient.SqlCommand(strSql, con)
                cnt = Cmd.ExecuteScalar
                If cnt = 0 Then
                    strSql = "INSERT INTO SMSProvideMaster(SMSProviderId,SMSProvider,SMSProviderShort) " & _
                                        " VALUES(" & 4 & ",'Solutions Infini','LM4')"
                    Cmd = New SqlClient.SqlCommand(strSql, con)
                    Cmd.ExecuteNonQuery()
                End If
            Next
        End If

    End Sub

    '*******Patch running on the Version 1.0.13****
    Private Sub version1_0_13()
        ' Adds two Params keys to each company database. After the loop it adds one more provider
        ' row, through conMember only.
        On Error Resume Next
        Err.Clear()

        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                parameterNewEntry("USER_EMAIL_ID", "", "User Email Id", "U", con)
                parameterNewEntry("EMAIL_VALIDATION_CODE", "", "Email Validation Code", "U", con)
            Next
        End If
        ' This part runs once, after the loop, against conMember rather than each company
        ' connection. Err is cleared first so that only a failure of this insert is logged.
        On Error Resume Next
        Dim dt As New DataTable
        Err.Clear()
        strSql = "SELECT 1 FROM SMSProvideMaster WHERE SMSProviderId = " & 9
        dt = getDataTable(strSql, conMember, Nothing)

        ' The provider name and short code are passed already wrapped in single quotes, while the
        ' id comes from clsSMSPack.gEnumProviderId.LM5.
        If dt.Rows.Count = 0 Then
            strSql = "INSERT INTO SMSProvideMaster(SMSProviderId,SMSProvider,SMSProviderShort) " & _
                                                    " VALUES(" & strCSV(clsSMSPack.gEnumProviderId.LM5, "'Veristics'", "'LM5'") & " )"
            ExecuteSqlQuery(strSql, conMember)
            If Err.Number <> 0 Then Call setErrorOut(Err.Number)
        End If

    End Sub

    '*******Patch running on the Version 1.0.14****
    Private Sub version1_0_14()
        ' Installs the current bodies of two stored procedures in each company database. Because
        ' createProcedure drops before creating, every run reinstalls them, even when they already
        ' exist.
        On Error Resume Next
        Err.Clear()

        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                ' These two calls have no Err check of their own in this loop.
                SP_MEMBERWISE_DCB(con)
                SP_MEMBER_FEES_AVOID_ALL(con)
            Next
        End If

    End Sub
    Private Sub SP_MEMBERWISE_DCB(ByVal sqlConnection As SqlConnection)
        Dim builder As New StringBuilder()
        builder.Append("CREATE PROCEDURE[dbo].[SP_MEMBERWISE_DCB] ").AppendLine()
        builder.Append("(@DateUpto DateTime,").AppendLine()
        builder.Append("@memberId AS INT=0,").AppendLine()
        builder.Append("@FeesCategoryId AS INT=0,").AppendLine()
        builder.Append("@MemberTypeId as INT=0,").AppendLine()
        builder.Append("@FeeId as varchar(5000))").AppendLine()
        builder.Append("AS").AppendLine()
        builder.Append("BEGIN").AppendLine()
        builder.Append("DECLARE @StrQry AS NVARCHAR(MAX)").AppendLine()
        builder.Append("DECLARE @FeeList VARCHAR(5000)=''").AppendLine()
        builder.Append("DECLARE @where VARCHAR(1000)=' '").AppendLine()
        builder.Append("DECLARE @FeeIDFeesSchedule VARCHAR(5000)=' '").AppendLine()
        builder.Append("DECLARE @FeeIDFeesCollectionDet VARCHAR(5000)=' '").AppendLine()
        builder.Append("DECLARE @MemberFeesAdditional VARCHAR(5000)=' '").AppendLine()
        ' Each non-zero id appends an AND clause holding the id as text. For example, @memberId 12
        ' adds ' AND Member.MemberId =12' to @where, which is used both in the member list and in
        ' the demand rows.
        builder.Append("IF @memberId<>0").AppendLine()
        builder.Append("BEGIN").AppendLine()
        builder.Append("SET @where +=' AND Member.MemberId ='+CONVERT(VARCHAR(20),@memberId)").AppendLine()
        builder.Append("END").AppendLine()
        builder.Append("IF @FeesCategoryId<>0").AppendLine()
        builder.Append("BEGIN ").AppendLine()
        builder.Append("SET @where +=' AND Member.FeesCategoryId ='+CONVERT(VARCHAR(20),@FeesCategoryId)").AppendLine()
        builder.Append("END").AppendLine()
        builder.Append("IF @MemberTypeId<>0").AppendLine()
        builder.Append("BEGIN").AppendLine()
        builder.Append("SET @where +=' AND Member.MemberTypeId ='+CONVERT(VARCHAR(20),@MemberTypeId)").AppendLine()
        builder.Append("END").AppendLine()
        builder.Append("IF @FeeId<>''").AppendLine()
        builder.Append("BEGIN").AppendLine()
        ' The fee list is cleaned of spaces and single quotes and wrapped in commas, so '3, 7'
        ' becomes ',3,7,'. The CHARINDEX tests then look for ',7,' and match fee 7, but not fee
        ' 17, because ',17,' does not occur.
        builder.Append("SET @FeeList = ',' + REPLACE(REPLACE(@FeeId,' ',''),'''','') + ','").AppendLine()
        builder.Append("SET @FeeIDFeesSchedule +=' and CHARINDEX('','' + CONVERT(VARCHAR(20),FeesSchedule.FeesId) + '','', @FeeList) > 0'").AppendLine()
        builder.Append("SET @FeeIDFeesCollectionDet +=' and CHARINDEX('','' + CONVERT(VARCHAR(20),FeesCollectionDet.FeesId) + '','', @FeeList) > 0'").AppendLine()
        builder.Append("SET @MemberFeesAdditional +=' and CHARINDEX('','' + CONVERT(VARCHAR(20),MemberFeesAdditional.FeesId) + '','', @FeeList) > 0'").AppendLine()
        builder.Append("END").AppendLine()
        ' Balance treats a missing side as zero: with demand 1100 and nothing collected,
        ' CollectAmount is NULL and Balance is 1100. With 600 collected, Balance is 500.
        builder.Append("set @StrQry ='SELECT FeesMember.MemberId, FeesMember.MemberName, FeesMember.MembershipNo, FeesMember.Mobile, Demand.Demand, FeesCollection.CollectAmount, ISNULL(Demand.Demand, 0) - ISNULL(FeesCollection.CollectAmount, 0) AS Balance ").AppendLine()
        builder.Append("FROM (SELECT Member.MemberId, Member.MemberName, Member.MembershipNo, MemberMob.CountryCode + MemberMob.MobNo AS Mobile, Member.MemberTypeId, Member.FeesCategoryId").AppendLine()
        builder.Append("FROM  Member LEFT OUTER JOIN").AppendLine()
        builder.Append("MemberMob ON MemberMob.MemberId = Member.MemberId AND MemberMob.PrefredMob = ''Y''").AppendLine()
        builder.Append("WHERE (Member.DOR IS NULL) AND (Member.ReleavingReasonId IS NULL) ' + @where + ' ) AS FeesMember LEFT OUTER JOIN").AppendLine()
        builder.Append("(SELECT FeesCollection_1.MemberId, SUM(FeesCollectionDet.Amount) AS CollectAmount").AppendLine()
        builder.Append("FROM  FeesCollection AS FeesCollection_1 INNER JOIN").AppendLine()
        builder.Append("FeesCollectionDet ON FeesCollection_1.BillNoId = FeesCollectionDet.BillNoId").AppendLine()
        ' Only non-cancelled bills dated on or before @DateUpto count. The date is written with
        ' CONVERT style 106, its spaces are swapped for slashes, and QUOTENAME wraps it in quotes
        ' as a literal.
        builder.Append("WHERE (FeesCollection_1.BillDate  <= ' + QUOTENAME (REPLACE(CONVERT(VARCHAR(11),@DateUpto,106),' ','/'),'''') + ')  and (FeesCollection_1.CancelStatus = ''N'')' + @FeeIDFeesCollectionDet + '").AppendLine()
        builder.Append("GROUP BY FeesCollection_1.MemberId) AS FeesCollection ON FeesMember.MemberId = FeesCollection.MemberId LEFT OUTER JOIN").AppendLine()
        builder.Append("(SELECT  MemberId, SUM(Amount) AS Demand").AppendLine()
        ' Demand per schedule row: a percentage adjustment wins over a flat one. A schedule amount
        ' of 1000 with AmountPer 10 gives 1000 + 1000*10/100 = 1100. No percentage and Amount -200
        ' gives 800. Neither gives 1000. Additional fees are added through the UNION ALL below.
        builder.Append("FROM (SELECT Member.MemberId, CASE WHEN MemberFeesAddorLess.AmountPer IS NULL THEN CASE WHEN MemberFeesAddorLess.Amount IS NULL ").AppendLine()
        builder.Append("THEN FeesSchedule.Amount ELSE FeesSchedule.Amount + MemberFeesAddorLess.Amount END ELSE FeesSchedule.Amount + (FeesSchedule.Amount * MemberFeesAddorLess.AmountPer / 100) ").AppendLine()
        builder.Append("END AS Amount  FROM  FeesSchedule INNER JOIN").AppendLine()
        builder.Append("Member ON FeesSchedule.FeesCategoryId = Member.FeesCategoryId LEFT OUTER JOIN").AppendLine()
        builder.Append("MemberFeesAddorLess ON FeesSchedule.FeesId = MemberFeesAddorLess.FeesId AND FeesSchedule.InstallmentId = MemberFeesAddorLess.InstallmentId AND ").AppendLine()
        builder.Append(" Member.MemberId = MemberFeesAddorLess.MemberId").AppendLine()
        builder.Append(" WHERE 1=1 ' + @where + @FeeIDFeesSchedule +' ").AppendLine()
        builder.Append(" UNION ALL").AppendLine()
        builder.Append(" SELECT MemberFeesAdditional.MemberId, MemberFeesAdditional.Amount").AppendLine()
        builder.Append("FROM MemberFeesAdditional INNER JOIN").AppendLine()
        builder.Append("Member ON MemberFeesAdditional.MemberId = Member.MemberId").AppendLine()
        builder.Append("WHERE 1=1 '+ @where + @MemberFeesAdditional + ' ) AS Q1 GROUP BY MemberId").AppendLine()
        builder.Append(") AS Demand ON FeesMember.MemberId = Demand.MemberId").AppendLine()
        builder.Append("ORDER BY FeesMember.MemberName'").AppendLine()
        ' @FeeList is passed as a real parameter of sp_executesql, so the CHARINDEX tests inside
        ' the dynamic text read it rather than having it spliced in.
        builder.Append("EXEC sp_executesql @StrQry, N'@FeeList VARCHAR(5000)', @FeeList").AppendLine()
        builder.Append("END").AppendLine()
        Call createProcedure("[dbo].[SP_MEMBERWISE_DCB]", builder.ToString, sqlConnection)
    End Sub
    ''' <summary>
    ''' Builds and installs a procedure listing, for one member and fee category, each installment
    ''' and fee still owed. The amount owed is the adjusted schedule amount minus that member's
    ''' non-cancelled payments for the same fee and installment. Rows with a zero remainder are
    ''' dropped, and the list is ordered by installment order, then fee order.
    ''' </summary>
    Private Sub SP_MEMBER_FEES_AVOID_ALL(ByVal sqlConnection As SqlConnection)
        Dim builder As New StringBuilder()
        builder.Append("CREATE PROCEDURE[dbo].[SP_MEMBER_FEES_AVOID_ALL] ").AppendLine()
        builder.Append("@memberId AS INT,").AppendLine()
        builder.Append("@FeesCategoryId AS INT").AppendLine()
        builder.Append("AS").AppendLine()
        builder.Append("BEGIN").AppendLine()
        builder.Append("BEGIN TRY").AppendLine()
        builder.Append("BEGIN TRANSACTION ").AppendLine()
        builder.Append("SELECT  AmtToPay.FeesId,AmtToPay.CmpAcId,AmtToPay.FeesName,AmtToPay.FeeOrder,").AppendLine()
        builder.Append("AmtToPay.Amt AS Amount,").AppendLine()
        builder.Append("AmtToPay.InstallmentId,AmtToPay.InstallmentName,AmtToPay.InstOrder").AppendLine()
        builder.Append("FROM (").AppendLine()
        builder.Append("SELECT Q4.InstallmentId,Q4.InstallmentName,Q4.InstOrder,Q4.FeesId,").AppendLine()
        builder.Append("Q4.CmpAcId,Q4.FeesName,Q4.FeeOrder, (Q4.Amount- ISNULL(PaidFees.PAmount,0)) AS Amt FROM (").AppendLine()
        builder.Append("SELECT Q3.InstallmentId,Q3.InstallmentName,Q3.InstOrder,Q3.FeesId,").AppendLine()
        ' Same adjustment rule as the demand calculation: Shamt 500 with AddAmt -100 and no
        ' AmountPer gives 400, and after 150 paid the row shows 250.
        builder.Append("Q3.CmpAcId,Q3.FeesName,Q3.FeeOrder,CASE WHEN Q3.AmountPer IS NULL THEN").AppendLine()
        builder.Append("CASE WHEN Q3.AddAmt IS NULL THEN Q3.Shamt").AppendLine()
        builder.Append("ELSE Q3.Shamt + Q3.AddAmt END").AppendLine()
        builder.Append("ELSE	Q3.Shamt + (Q3.Shamt * Q3.AmountPer /100)").AppendLine()
        builder.Append("END AS Amount").AppendLine()
        builder.Append("FROM").AppendLine()
        builder.Append("--------FEES SHEDULE").AppendLine()
        builder.Append("(SELECT Q1.InstallmentId,Q1.InstallmentName,Q1.InstOrder,").AppendLine()
        builder.Append("Q1.FeesId,Q1.CmpAcId,Q1.FeesName,Q1.FeeOrder,").AppendLine()
        builder.Append("Q1.Amount AS Shamt,Q2.AmountPer, Q2.Amount AS AddAmt FROM").AppendLine()
        builder.Append("(SELECT Installment.InstallmentId, Installment.InstallmentName,").AppendLine()
        builder.Append("Installment.SlNo AS InstOrder, Fees.FeesId, Fees.CmpAcId, Fees.FeesName, ").AppendLine()
        builder.Append("Fees.SlNo AS FeeOrder,FeesSchedule.Amount").AppendLine()
        builder.Append("FROM  FeesSchedule INNER JOIN").AppendLine()
        builder.Append("Installment ON FeesSchedule.InstallmentId = Installment.InstallmentId INNER JOIN").AppendLine()
        builder.Append("Fees ON FeesSchedule.FeesId = Fees.FeesId ").AppendLine()
        builder.Append("WHERE FeesSchedule.FeesCategoryId = @FeesCategoryId ").AppendLine()
        builder.Append(") AS Q1 ").AppendLine()
        builder.Append("LEFT JOIN").AppendLine()
        builder.Append("----FEES ADD OR LESS").AppendLine()
        builder.Append("(SELECT     MemberId, InstallmentId, FeesId, AmountPer, Amount").AppendLine()
        builder.Append("FROM    MemberFeesAddorLess WHERE MemberId = @memberId)").AppendLine()
        builder.Append("Q2 ON Q1.InstallmentId=Q2.InstallmentId AND Q1.FeesId=Q2.FeesId) As Q3 ) AS Q4").AppendLine()
        builder.Append("LEFT JOIN").AppendLine()
        builder.Append("---PAID FEES").AppendLine()
        builder.Append("(SELECT FeesId, InstallmentId, Sum(Amount) AS PAmount").AppendLine()
        builder.Append("FROM (").AppendLine()
        builder.Append("SELECT FeesCollectionDet.FeesId, FeesCollectionDet.InstallmentId,").AppendLine()
        builder.Append("FeesCollectionDet.Amount FROM FeesCollection INNER JOIN FeesCollectionDet ").AppendLine()
        builder.Append(" ON FeesCollection.BillNoId = FeesCollectionDet.BillNoId WHERE").AppendLine()
        builder.Append("FeesCollection.MemberId=@memberId").AppendLine()
        builder.Append("AND CancelStatus='N') AS PaidAmt").AppendLine()
        builder.Append("GROUP BY PaidAmt.FeesId, PaidAmt.InstallmentId) PaidFees").AppendLine()
        builder.Append("ON Q4.FeesId=PaidFees.FeesId AND Q4.InstallmentId=PaidFees.InstallmentId) AS AmtToPay").AppendLine()
        ' Only rows with a non-zero remainder are kept. A fully paid fee, such as 400 owed and 400
        ' paid, disappears, but an overpayment gives a negative amount and still appears.
        builder.Append(" WHERE AmtToPay.Amt<>0 ORDER BY AmtToPay.InstOrder,AmtToPay.FeeOrder").AppendLine()
        builder.Append("COMMIT TRANSACTION").AppendLine()
        builder.Append("END TRY").AppendLine()
        ' Any error inside the TRY rolls back the transaction opened above and returns with no
        ' further output.
        builder.Append("BEGIN CATCH").AppendLine()
        builder.Append("ROLLBACK TRANSACTION").AppendLine()
        builder.Append("RETURN").AppendLine()
        builder.Append("END CATCH").AppendLine()
        builder.Append("END").AppendLine()
        Call createProcedure("[dbo].[SP_MEMBER_FEES_AVOID_ALL]", builder.ToString, sqlConnection)
    End Sub
    '*******Patch running on the Version 1.0.18****
    Private Sub version1_0_18()
        ' Adds the tables that keep deleted fee collections, a header and its lines, to each
        ' company database.
        On Error Resume Next
        Err.Clear()

        '*** FEES COLLETION TABLE ***
        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                strSql = " CREATE TABLE FeesCollectionDelete(" & _
                   " DeleteId int not null Primary Key," & _
                " BillNo	varchar(20)	not null," & _
                " BillSerialNo int not null," & _
                " BillDate smalldatetime	not null," & _
                " BillTime varchar(20) not null," & _
                " MemberName	varchar(100)	not null," & _
                " TotalAmount decimal(18, 2) not null," & _
                " Fine decimal(10, 2) null," & _
                " Discount decimal(10, 2) null," & _
                " BillAmount decimal(18, 2) not null," & _
                " PaymentMode char(1) not null," & _
                " ChequeNo varchar(30) null," & _
                " ChequeDate Smalldatetime null," & _
                " ChequeBank varchar(50) null," & _
                " Remarks varchar(500) null," & _
                " CreateUserName varchar(20)	not null," & _
                " CreateDateTime smalldatetime not null," & _
                " DeleteUserId int not null," & _
                 " DeleteDateTime smalldatetime not null," & _
                 " DeleteDate smalldatetime not null," & _
                 " AmtPaid decimal(18, 2) null," & _
                 " Balance decimal(18, 2) null)"
                ' FeesCollectionDelete stores names and text rather than ids, so it has no foreign
                ' keys, only the create step and its Err check.
                If createNewTable("FeesCollectionDelete", strSql, con) Then
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
                strSql = " CREATE TABLE FeesCollectionDetDelete(" & _
                   " DeleteId int not null," & _
                " SlNo tinyint not null," & _
                " InstallMentName varchar(30) not null," & _
                " FeesName varchar(30) not null," & _
                " Amount decimal(18, 2) not null)"
                ' The detail rows link back to FeesCollectionDelete through DeleteId, added only
                ' when the detail table is new.
                If createNewTable("FeesCollectionDetDelete", strSql, con) Then
                    setRelation("FeesCollectionDetDelete", "FeesCollectionDelete", "DeleteId", "DeleteId", con)
                    If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds CollectedBankId and UpiRemarks to four fee tables in each company database. FeesRefund
    ''' and FeesCollectionDelete come from version1_0_11 and version1_0_18, so this sub has to run
    ''' after both.
    ''' </summary>
    Private Sub version1_0_23()
        On Error Resume Next
        Err.Clear()
        Dim Cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim dsCmp As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSql As String
        Dim i As Integer
        Dim fldValues As New Hashtable
        Dim con As New SqlClient.SqlConnection
        strSql = "SELECT DATABASENAME FROM FinancialYear "
        Cmd = New SqlClient.SqlCommand(strSql, conReg)
        da = New SqlClient.SqlDataAdapter(Cmd)
        da.Fill(dsCmp) : da.Dispose()

        If dsCmp.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCmp.Tables(0).Rows.Count - 1
                gServerName = getLoginAccountsServerName(Command)
                If gServerName = "" Then
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString()
                Else
                    strSql = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; " & _
                          "Initial Catalog = " & dsCmp.Tables(0).Rows(i)("DATABASENAME").ToString() & "; Data SOURCE = " & gServerName
                End If
                If con Is Nothing Then
                    If con.State = ConnectionState.Open Then conCompany.Close()
                    con.ConnectionString = strSql
                    con.Open()
                Else
                    If con.State = ConnectionState.Open Then con.Close()
                    con.ConnectionString = strSql
                    con.Open()
                End If
                ' Each column is added only if missing and gets its own Err check, so a table that
                ' is absent logs an error without stopping the remaining additions.
                createNewField(con, "FeesCollection", "CollectedBankId", "int NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "FeesCollection", "UpiRemarks", "varchar(25)	NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                createNewField(con, "MiscFeesCollection", "CollectedBankId", "int NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "MiscFeesCollection", "UpiRemarks", "varchar(25)	NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                createNewField(con, "FeesRefund", "CollectedBankId", "int NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "FeesRefund", "UpiRemarks", "varchar(25)	NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

                createNewField(con, "FeesCollectionDelete", "CollectedBankId", "int NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)
                createNewField(con, "FeesCollectionDelete", "UpiRemarks", "varchar(25)	NULL")
                If Err.Number <> 0 Then Call setErrorOut(Err.Number)

            Next
        End If
    End Sub
End Class
