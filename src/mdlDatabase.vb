Imports System.Text
Imports System.Windows.Forms

Module mdlDatabase
    Public Function uNullStr(ByVal fld As Object) As String
        If fld Is DBNull.Value Then
            uNullStr = ""
        Else
            uNullStr = fld.ToString
        End If
    End Function

    Public Function uNullNum(ByVal fld As Object) As Double
        If fld Is DBNull.Value Then
            uNullNum = 0
        Else
            uNullNum = CDbl(fld.ToString)
        End If
    End Function

    Public Function uNullDate(ByVal fld As Object, Optional ByVal ReturnCurrentDateAsDefault As Boolean = True) As Object
        If fld Is DBNull.Value Then
            If ReturnCurrentDateAsDefault Then
                uNullDate = Date.Now
            Else
                uNullDate = ""
            End If

        Else
            uNullDate = fld.ToString
        End If
    End Function

    Public Function getNewId(ByVal fldnm As String, ByVal tableName As String, Optional ByVal conVal As Object = Nothing, Optional ByVal tranOb As Object = Nothing) As Long
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand
        Dim rd As SqlClient.SqlDataReader

        strSQL = "SELECT MAX(" & fldnm & ") + 1 FROM " & tableName
        If conVal Is Nothing Then
            cmd = New SqlClient.SqlCommand(strSQL, conMember)
        Else
            cmd = New SqlClient.SqlCommand(strSQL, conVal)
        End If

        If tranOb IsNot Nothing Then cmd.Transaction = tranOb
        rd = cmd.ExecuteReader
        If rd.Read = True Then
            If IsDBNull(rd.GetValue(0)) Then
                getNewId = 1
            Else
                getNewId = Val(rd.GetValue(0))
            End If
        End If
        rd.Close()
    End Function

    Public Function getTextNewId(ByVal fldnm As String, ByVal tableName As String, Optional ByVal conVal As Object = Nothing) As Long
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand
        Dim rd As SqlClient.SqlDataReader
        strSQL = "SELECT MAX(CAST(" & fldnm & " AS INT)) + 1 from " & tableName
        If conVal Is Nothing Then
            cmd = New SqlClient.SqlCommand(strSQL, conMember)
        Else
            cmd = New SqlClient.SqlCommand(strSQL, conVal)
        End If
        rd = cmd.ExecuteReader
        If rd.Read = True Then
            If IsDBNull(rd.GetValue(0)) Then
                getTextNewId = 1
            Else
                getTextNewId = Val(rd.GetValue(0))
            End If
        End If
        rd.Close()
    End Function

    ''' <summary>
    ''' Used to get a new ID from the table that is guaranteed unique, 
    ''' except some special codes are reserved for system. 
    ''' This function returns a number greater than 100 As 100 and below are Reserved.
    ''' Mostly used in the master table to generate new codes
    ''' </summary>
    ''' <param name="fldnm"></param>
    ''' <param name="tableName"></param>
    ''' <param name="conVal"></param>
    ''' <returns>a number greater than 100</returns>
    ''' <remarks></remarks>
    Public Function getNewUnreservedId(ByVal fldnm As String, ByVal tableName As String, Optional ByVal conVal As Object = Nothing, Optional ByVal tranOb As Object = Nothing) As Long
        Dim NewId As Long

        If conVal Is Nothing Then
            If tranOb Is Nothing Then
                NewId = getNewId(fldnm, tableName)
            Else
                NewId = getNewId(fldnm, tableName, , tranOb)
            End If
        Else
            If tranOb Is Nothing Then
                NewId = getNewId(fldnm, tableName, conVal)
            Else
                NewId = getNewId(fldnm, tableName, conVal, tranOb)
            End If
        End If
        'Reserve 1-100 for system and other codes
        If NewId <= 100 Then
            getNewUnreservedId = 101
        Else
            getNewUnreservedId = NewId
        End If
    End Function

    Public Sub setRegistry(ByVal VariableName As String, ByVal value As String)
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand

        strSQL = "UPDATE Registry SET value=@value WHERE VariableName=@VariableName"
        cmd = New SqlClient.SqlCommand(strSQL, conReg)
        cmd.Parameters.AddWithValue("@value", If(value, ""))
        cmd.Parameters.AddWithValue("@VariableName", Trim(VariableName))
        cmd.ExecuteNonQuery()
        cmd.Dispose()

    End Sub

    Public Function getRegistry(ByVal VariableName As String) As String
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand
        Dim rd As SqlClient.SqlDataReader

        Try
            strSQL = "SELECT Value From Registry WHERE VariableName=@VariableName"
            cmd = New SqlClient.SqlCommand(strSQL, conReg)
            cmd.Parameters.AddWithValue("@VariableName", Trim(VariableName))
            rd = cmd.ExecuteReader
            If rd.HasRows = True Then
                rd.Read()
                getRegistry = CStr(rd("Value"))
            Else
                Err.Raise(-9999, , VariableName & " Not found in Registry,Contact Software Vendor ")
            End If
            rd.Close()
        Catch ex As Exception
            If rd IsNot Nothing AndAlso rd.IsClosed = False Then rd.Close()
            If cmd IsNot Nothing Then cmd.Dispose()
            ' Entries that Patch adds are read before it first runs, so a missing one gives
            ' Nothing; a query that could not run is raised again.
            If rd Is Nothing Then Throw
        End Try
    End Function

    Public Sub setParams(ByVal varnm As String, ByVal value As String, ByVal conVal As SqlClient.SqlConnection, Optional ByVal tranOb As Object = Nothing)
        Dim strSQL As String
        Dim cmd As SqlClient.SqlCommand

        strSQL = "UPDATE Params SET SValue=@SValue WHERE SKey=@SKey"
        cmd = New SqlClient.SqlCommand(strSQL, conVal)
        cmd.Parameters.AddWithValue("@SValue", If(value, ""))
        cmd.Parameters.AddWithValue("@SKey", If(varnm, ""))
        If tranOb IsNot Nothing Then cmd.Transaction = tranOb
        cmd.ExecuteNonQuery()
        cmd.Dispose()
    End Sub

    Public Function getParams(ByVal varnm As String, ByVal conVal As SqlClient.SqlConnection, Optional ByVal tranOb As Object = Nothing) As String
        Dim sql As String
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim cmd As New SqlClient.SqlCommand
        Try
            sql = "SELECT SValue FROM Params WHERE SKey=@SKey"
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@SKey", If(varnm, ""))
            cmd.Connection = conVal
            If tranOb IsNot Nothing Then cmd.Transaction = tranOb

            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds)
            da.Dispose()
            If ds.Tables(0).Rows.Count > 0 Then
                getParams = ds.Tables(0).Rows(0).Item("SValue").ToString
            Else
                Err.Raise(-9999, , varnm & " Not found in Params,Contact Software Vendor ")
            End If
        Catch ex As Exception
            If da IsNot Nothing Then da.Dispose()
            cmd.Dispose()
        End Try
    End Function

    Public Sub parameterNewEntry(ByVal SKey As String, ByVal sValue As String, ByVal Description As String, ByVal SAccess As String, ByVal conVal As SqlClient.SqlConnection)
        Dim rd As SqlClient.SqlDataReader
        Dim cmd As SqlClient.SqlCommand
        Try
            Dim SQL As String
            SQL = "SELECT SKey FROM params WHERE SKey=@SKey"
            cmd = New SqlClient.SqlCommand(SQL, conVal)
            cmd.Parameters.AddWithValue("@SKey", If(SKey, ""))
            rd = cmd.ExecuteReader
            If rd.HasRows = False Then
                rd.Close()
                SQL = "INSERT INTO Params(SKey, SValue, Description, SAccess) VALUES(@SKey,@SValue,@Description ,@SAccess)"
                cmd = New SqlClient.SqlCommand(SQL, conVal)
                cmd.Parameters.AddWithValue("@SKey", If(SKey, ""))
                cmd.Parameters.AddWithValue("@SValue", If(sValue, ""))
                cmd.Parameters.AddWithValue("@Description", If(Description, ""))
                cmd.Parameters.AddWithValue("@SAccess", If(SAccess, ""))
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If rd IsNot Nothing AndAlso rd.IsClosed = False Then rd.Close()
            cmd.Dispose()
        End Try
    End Sub

    Public Sub registryNewEntry(ByVal VariableName As String, ByVal value As String, ByVal Description As String, ByVal UserType As String)
        Dim rd As SqlClient.SqlDataReader
        Dim cmd As SqlClient.SqlCommand
        Try
            Dim SQL As String
            SQL = "SELECT  VariableName FROM Registry WHERE VariableName =@VariableName"
            cmd = New SqlClient.SqlCommand(SQL, conMember)
            cmd.Parameters.AddWithValue("@VariableName", If(VariableName, ""))
            rd = cmd.ExecuteReader
            If rd.HasRows = False Then
                rd.Close()
                SQL = "INSERT INTO Registry(VariableName,Value,Description,UserType) Values( @VariableName,@Value,@Description,@UserType)"
                cmd = New SqlClient.SqlCommand(SQL, conMember)
                cmd.Parameters.AddWithValue("@VariableName", If(VariableName, ""))
                cmd.Parameters.AddWithValue("@Value", If(value, ""))
                cmd.Parameters.AddWithValue("@Description", If(Description, ""))
                cmd.Parameters.AddWithValue("@UserType", If(UserType, ""))
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If rd IsNot Nothing AndAlso rd.IsClosed = False Then rd.Close()
            cmd.Dispose()
        End Try

    End Sub


    ''' <summary>
    '''  To insert or update records in the specified table
    ''' </summary>
    ''' <param name="tableName">The table name</param>
    ''' <param name="fields">It will be field name and value for that field.</param>
    ''' <param name="whereQry">If whereQry is empty then insert record otherwise update it.</param>
    ''' <param name="conVal">If Connection is nothing, connection will be taken from conMember by default</param>
    ''' <returns>Number of records affected</returns>
    ''' <remarks></remarks>
    Public Function saveRecords(ByVal tableName As String, ByVal fields As Hashtable, Optional ByVal whereQry As String = "", Optional ByRef conVal As SqlClient.SqlConnection = Nothing, Optional ByRef sqlTran As SqlClient.SqlTransaction = Nothing) As Integer
        Dim cmdMain As New SqlClient.SqlCommand

        'Adding transaction to command if it is passed.
        If Not IsNothing(sqlTran) Then cmdMain.Transaction = sqlTran

        'Adding connection to command if it is passed otherwise it will use the conMember by default from mdlConnection
        If IsNothing(conVal) Then cmdMain.Connection = conMember Else cmdMain.Connection = conVal

        cmdMain.CommandType = CommandType.Text
        cmdMain.CommandText = HashTableToSqlQry(tableName, fields, whereQry)

        'Executing command
        saveRecords = cmdMain.ExecuteNonQuery()

        'Disposing command object
        cmdMain.Dispose()
    End Function


    ''' <summary>
    ''' Converts the hashtable passed into sql query
    ''' </summary>
    ''' <param name="tableName">The table name</param>
    ''' <param name="fields">It will be field name and value for that field.</param>
    ''' <param name="whereClause">If whereQry is empty then insert record otherwise update it.</param>
    ''' <returns>SQL Query depending on weather whereClause is passed or not</returns>
    ''' <remarks></remarks>
    Private Function HashTableToSqlQry(ByVal tableName As String, ByVal fields As Hashtable, Optional ByVal whereClause As String = "") As String
        'Variable to hold field names and values for each fields.
        Dim fieldNames As New StringBuilder
        Dim values As New StringBuilder

        'Variable for containing the sql query and executing it.
        Dim sqlQry As New StringBuilder

        'Loop in each entry for getting there value and field name
        For Each field As DictionaryEntry In fields
            'Filling fieldNames and values 

            If String.IsNullOrEmpty(whereClause) = True Then
                'If Condition if it is insertion
                fieldNames.Append(field.Key) : fieldNames.Append(",")
            Else
                'Else condition if it is updation
                values.Append(field.Key & " = ")
            End If

            'If value is nothing or DBNull then setting NULL in query.
            If IsNothing(field.Value) Then
                values.Append("NULL") : values.Append(",")

                'else if getting DBNull then setting NULL
            ElseIf String.IsNullOrEmpty(field.Value.ToString) = True Then
                values.Append("NULL") : values.Append(",")
            Else
                values.Append(field.Value) : values.Append(",")
            End If
        Next

        'For removing unwanted , at the last
        If fieldNames.Length Then fieldNames.Remove(fieldNames.Length - 1, 1)
        If values.Length Then values.Remove(values.Length - 1, 1)

        If String.IsNullOrEmpty(whereClause) = True Then
            'If Condition for insert
            sqlQry.Append("INSERT INTO " & tableName & "(")
            sqlQry.Append(fieldNames.ToString & ")")
            sqlQry.AppendLine(" VALUES (")
            sqlQry.AppendLine(values.ToString & ")")
        Else
            'Else condition for update
            sqlQry.Append("UPDATE " & tableName & " SET ")
            sqlQry.Append(values)
            sqlQry.AppendLine(" WHERE " & whereClause)
        End If

        Return sqlQry.ToString
    End Function


    ''' <summary>
    ''' Gets the data table from the query passed and returns it. 
    ''' </summary>
    ''' <param name="sqlQry">The sql qry for getting the data</param>
    ''' <param name="conVal">If Connection is Nothing then connection will be taken from mdlConnection and default by conMember.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getDataTable(ByVal sqlQry As String, Optional ByRef conVal As SqlClient.SqlConnection = Nothing, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As DataTable
        'Variable for preparing and filling the dataset,datatable and adapeters
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim cmdMain As New SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        'Adding transaction to command if it is passed.
        If Not IsNothing(sqlTran) Then cmdMain.Transaction = sqlTran

        'Adding connection to command if it is passed otherwise it will use the conMember by default from mdlConnection
        If IsNothing(conVal) Then cmdMain.Connection = conMember Else cmdMain.Connection = conVal

        'Adding sql query to command
        cmdMain.CommandText = sqlQry

        'Creatin data adapter and filling it in dataset
        da = New SqlClient.SqlDataAdapter(cmdMain)
        da.Fill(ds)

        'Filling dataset into Datatable
        If ds.Tables.Count > 0 Then
            getDataTable = ds.Tables(0)
        Else
            getDataTable = dt
        End If
    End Function


    ''' <summary>
    ''' Gets the particular value for the field passed
    ''' From the where Clause and table passed 
    ''' </summary>
    ''' <param name="tableName">The table name from which it needs to be fetched</param>
    ''' <param name="fieldName">The field name whose value needs to be return</param>
    ''' <param name="whereClause">Optional : The where clause through which the record should be fetched</param>
    ''' <param name="conVal">If Connection is Nothing then connection will be taken from mdlConnection and default by conMember.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getValue(ByVal tableName As String, ByVal fieldName As String, Optional ByVal whereClause As String = "", Optional ByRef conVal As SqlClient.SqlConnection = Nothing, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As Object
        'Variable for holding sql query
        Dim sqlQry As String
        sqlQry = " SELECT  " & fieldName & " FROM " & tableName & " WHERE 1=1 "

        'If where clause is passed as the parameter, it will be added in the main sql query.
        If String.IsNullOrEmpty(whereClause) = False Then sqlQry = sqlQry & " AND " & whereClause

        Dim cmdMain As New SqlClient.SqlCommand

        'Adding transaction to command if it is passed.
        If Not IsNothing(sqlTran) Then cmdMain.Transaction = sqlTran

        'Adding connection to command if it is passed otherwise it will use the conMember by default from mdlConnection
        If IsNothing(conVal) Then cmdMain.Connection = conMember Else cmdMain.Connection = conVal

        'Adding sql query to command
        cmdMain.CommandText = sqlQry

        'Executing the command and returning the value.
        Return cmdMain.ExecuteScalar
    End Function


    ''' <summary>
    ''' Used to delete records from any table.
    ''' </summary>
    ''' <param name="tableName">The table name</param>
    ''' <param name="WhereCodition">The where codition for deleting the records from the database</param>
    ''' <param name="conVal">The connection to be used, By default, it substitue it with conMember. Type is to be passed as SqlClient.SqlConnection</param>
    ''' <param name="tranOb">The transaction object to be used by deleting the records.It is not passed, it will be set to nothing by default</param>
    ''' <remarks></remarks>
    Public Function deleteRecords(ByVal tableName As String, ByVal WhereCodition As String, Optional ByVal conVal As Object = Nothing, Optional ByVal tranOb As Object = Nothing) As Integer
        Dim delQry As String
        Dim cmdMain As SqlClient.SqlCommand

        delQry = "DELETE FROM " & tableName & " WHERE " & WhereCodition

        If conVal Is Nothing Then
            cmdMain = New SqlClient.SqlCommand(delQry, conMember)
        Else
            cmdMain = New SqlClient.SqlCommand(delQry, conVal)
        End If

        'Adding transaction to command if it is passed.
        If tranOb IsNot Nothing Then cmdMain.Transaction = tranOb
        Return cmdMain.ExecuteNonQuery()
    End Function

    ''' <summary>
    ''' Used to find the strvalue in any table and return its id
    ''' If value not found then it will return -1
    ''' </summary>
    ''' <param name="tableName">The table name </param>
    ''' <param name="strFieldName">The string field name</param>
    ''' <param name="idFieldName">The id field of any tableName</param>
    ''' <param name="strValue">The string value against which we need to find the id</param>
    ''' <returns>-1 if id not found in table otherwise return id value</returns>
    ''' <remarks></remarks>
    Public Function findInMaster(ByVal tableName As String, ByVal strFieldName As String, ByVal idFieldName As String, ByVal strValue As String) As Long
        Dim sq As String
        Dim cmd As SqlClient.SqlCommand
        Dim rd As SqlClient.SqlDataReader

        sq = "SELECT " & idFieldName & " FROM " & tableName & " WHERE " & strFieldName & "=" & strSQL(strValue)
        cmd = New SqlClient.SqlCommand(sq, conMember)
        rd = cmd.ExecuteReader()
        If rd.Read = True Then
            findInMaster = rd.GetValue(0)
        Else
            findInMaster = -1
        End If
        rd.Close()
    End Function

    ''' <summary>
    ''' Used to add entries in any master table.
    ''' Returns a new id that is garantee unique, Except some reseved codes
    ''' For example new bus route, here tableName is busRoutes and fields are routeId and routeName
    ''' </summary>
    ''' <param name="tableName">Table name</param>
    ''' <param name="strFieldName">The string field name</param>
    ''' <param name="idFieldName">The id field of the table</param>
    ''' <param name="strValue">The string value to be inserted in the table</param>
    ''' <returns>New id generated after inserting the record</returns>
    ''' <remarks></remarks>
    Public Function addToMaster(ByVal tableName As String, ByVal strFieldName As String, ByVal idFieldName As String, ByVal strValue As String, Optional ByVal tranOb As Object = Nothing) As Long
        Dim newId As Long
        Dim sq As String
        Dim cmd As SqlClient.SqlCommand

        If tranOb Is Nothing Then
            newId = getNewUnreservedId(idFieldName, tableName)
        Else
            newId = getNewUnreservedId(idFieldName, tableName, , tranOb)
        End If

        sq = "INSERT INTO  " & tableName & "(" & idFieldName & "," & strFieldName & ") VALUES ( " & newId & "," & strSQL(strValue) & ")"
        cmd = New SqlClient.SqlCommand(sq, conMember)
        If tranOb IsNot Nothing Then cmd.Transaction = tranOb
        cmd.ExecuteNonQuery()

        addToMaster = newId
    End Function


    ''' <summary>
    ''' Gets the data set from the query passed 
    ''' </summary>
    ''' <param name="sqlQry">The sql qry for getting the data</param>
    ''' <param name="conVal">If Connection is Nothing then connection will be taken from mdlConnection and default by conMember.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getDataSet(ByVal sqlQry As String, Optional ByRef conVal As SqlClient.SqlConnection = Nothing, Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing) As DataSet
        'Variable for preparing and filling the dataset and adapeters
        Dim ds As New DataSet
        Dim cmdMain As New SqlClient.SqlCommand
        Dim da As SqlClient.SqlDataAdapter

        'Adding transaction to command if it is passed.
        If Not IsNothing(sqlTran) Then cmdMain.Transaction = sqlTran

        'Adding connection to command if it is passed otherwise it will use the conMember by default from mdlConnection
        If IsNothing(conVal) Then cmdMain.Connection = conMember Else cmdMain.Connection = conVal

        'Adding sql query to command
        cmdMain.CommandText = sqlQry

        'Creatin data adapter and filling it in dataset
        da = New SqlClient.SqlDataAdapter(cmdMain)
        da.Fill(ds)

        'Returning the dataset
        Return ds
    End Function

    ''' <summary>
    ''' Gets the server date. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getServerDate() As String
        'Gets the server date by converting datatable value to string.
        getServerDate = Format(getDataTable("SELECT CONVERT(DATE,GETDATE())", conReg).Rows(0).Item(0), "dd/MMM/yyyy")
    End Function

    'Returns true if the record exists in the table
    Public Function isExistingRecord(ByVal strTableName As String, Optional ByVal strWhereClause As String = "1=1") As Boolean
        Dim strSQL As String
        strSQL = "SELECT 1 FROM " & strTableName & " Where " & strWhereClause
        If New SqlClient.SqlCommand(strSQL, conMember).ExecuteScalar() = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ' This code is used to store last selection and
    ' remember the settings between sessions

    Public Sub setFormOptions(ByVal Settings As String, ByVal value As String, ByVal formName As String)
        Dim sql As String
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim cmd As New SqlClient.SqlCommand
        Try
            sql = "SELECT SValue From SystemSettings  WHERE APPName='MemberShip Management' AND FormName=@FormName AND " & _
            "Settings=@Settings"
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@FormName", If(formName, ""))
            cmd.Parameters.AddWithValue("@Settings", If(Settings, ""))
            cmd.Connection = conReg
            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds)
            da.Dispose()
            If ds.Tables(0).Rows.Count > 0 Then
                sql = "UPDATE SystemSettings SET SValue=@SValue WHERE APPName='MemberShip Management' AND FormName=@FormName AND " & _
                "Settings=@Settings"
            Else
                sql = "INSERT INTO SystemSettings(APPName,FormName,Settings,SValue) " & _
                " VALUES( 'MemberShip Management',@FormName,@Settings,@SValue)"
            End If
            cmd = New SqlClient.SqlCommand(sql, conReg)
            cmd.Parameters.AddWithValue("@SValue", If(value, ""))
            cmd.Parameters.AddWithValue("@FormName", If(formName, ""))
            cmd.Parameters.AddWithValue("@Settings", If(Settings, ""))
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            da.Dispose()
            cmd.Dispose()
        End Try
    End Sub

    Public Function getFormOptions(ByVal Settings As String, ByVal formName As String, Optional ByVal defaultValue As String = "") As String
        Dim sql As String
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim cmd As New SqlClient.SqlCommand
        Try
            sql = "SELECT SValue From SystemSettings  WHERE APPName='MemberShip Management' AND FormName=@FormName AND " & _
            "Settings=@Settings"
            cmd.CommandText = sql
            cmd.Parameters.AddWithValue("@FormName", If(formName, ""))
            cmd.Parameters.AddWithValue("@Settings", If(Settings, ""))
            cmd.Connection = conReg
            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds)
            da.Dispose()
            If ds.Tables(0).Rows.Count > 0 Then
                getFormOptions = ds.Tables(0).Rows(0).Item("SValue").ToString
            Else
                getFormOptions = defaultValue
            End If
        Catch ex As Exception
            getFormOptions = defaultValue
            da.Dispose()
            cmd.Dispose()
        End Try
    End Function

End Module
