' Stands in for Microsoft SQL Server: the engine. A session holds one PostgreSQL connection; T-SQL batches
' and procedures are interpreted statement by statement (variables, IF/WHILE, TRY/CATCH, transactions),
' and each query, DML or DDL statement is translated (Translator.vb) and run on PostgreSQL.
' An outcome with ErrorNumber 0 and an ErrorMessage is an informational message (PRINT, BACKUP).

Imports Npgsql

Public Class SqlParam
    Public Name As String
    Public TypeName As String
    Public Value As Object
    Public IsOutput As Boolean
End Class

Public Class ResultColumn
    Public Name As String
    Public TypeName As String
    Public Precision As Byte, Scale As Byte, MaxLength As Integer
    Public Nullable As Boolean
End Class

Public Class BatchResult
    Public Columns As List(Of ResultColumn)
    Public Rows As List(Of Object())
    Public RowCount As Integer = -1
    Public ErrorNumber As Integer
    Public ErrorMessage As String
    Public ErrorSeverity As Byte = 16
    Public ErrorState As Byte = 1
    Public ReturnStatus As Integer? = Nothing
    Public NewDatabase As String
End Class

Public Class TVar
    Public Type As TType
    Public Value As Object = DBNull.Value
End Class

Public Class BatchAbort
    Inherits Exception
End Class

''' <summary>Variables and flow state of one batch, procedure or function call.</summary>
Public Class Scope
    Implements IXlatContext
    Public S As SqlSession
    Public Vars As New Dictionary(Of String, TVar)(StringComparer.OrdinalIgnoreCase)
    Public Results As List(Of BatchResult)
    Public RetType As TType          ' set for a function
    Public ReturnValue As Object
    Public Returned, BreakLoop, ContinueLoop As Boolean
    Public CurErr As TsqlError

    Public Sub New(s As SqlSession, results As List(Of BatchResult))
        Me.S = s : Me.Results = results
    End Sub

    Public Function VarLiteral(name As String) As String Implements IXlatContext.VarLiteral
        Select Case name.ToUpperInvariant()
            Case "@@ROWCOUNT" : Return CStr(S.LastRowCount)
            Case "@@ERROR" : Return CStr(S.LastError)
            Case "@@TRANCOUNT" : Return CStr(S.TranCount)
            Case "@@IDENTITY" : Return "tsql_identity()"
            Case "@@SPID" : Return "pg_backend_pid()"
            Case "@@VERSION" : Return "'Microsoft SQL Server stand-in on ' || version()"
            Case "@@SERVERNAME" : Return "'127.0.0.1'"
            Case "@@DATEFIRST" : Return "7"
            Case "@@FETCH_STATUS" : Return "-1"
        End Select
        Return SqlSession.Render(GetVar(name).Value, GetVar(name).Type)
    End Function

    Public Function GetVar(name As String) As TVar
        Dim v As TVar = Nothing
        If Not Vars.TryGetValue(name, v) Then Throw New TsqlError(137, $"Must declare the scalar variable ""{name}"".", 15)
        Return v
    End Function

    Public Function VarType(name As String) As TType Implements IXlatContext.VarType
        Return GetVar(name).Type
    End Function

    Public Function IsUserFunction(name As String) As Boolean Implements IXlatContext.IsUserFunction
        Return S.Meta.Funcs.ContainsKey(name.ToLowerInvariant())
    End Function

    Public Function CallFunction(name As String, args As List(Of String)) As String Implements IXlatContext.CallFunction
        Return S.CallFunction(name, args, Me)
    End Function

    Public Function ErrorFunc(name As String) As String Implements IXlatContext.ErrorFunc
        If CurErr Is Nothing Then Return "NULL"
        Select Case name
            Case "ERROR_MESSAGE" : Return Tsql.Quote(CurErr.Message)
            Case "ERROR_NUMBER" : Return CStr(CurErr.Number)
            Case "ERROR_SEVERITY" : Return CStr(CurErr.Severity)
            Case "ERROR_STATE" : Return CStr(CurErr.State)
            ' ERROR_LINE always returns 1, whereas SQL Server reports the line of the statement
            ' that raised the error.
            Case "ERROR_LINE" : Return "1"
        End Select
        Return "NULL"
    End Function

    Public ReadOnly Property TranCount As Integer Implements IXlatContext.TranCount
        Get
            Return S.TranCount
        End Get
    End Property
End Class

Public Class ProcDef
    Public Name As String
    Public Params As New List(Of (Name As String, Type As TType, Def As List(Of Tok), IsOut As Boolean))
    Public Body As List(Of Stmt)
    Public RetType As TType
End Class

Public Class SqlSession
    Private Cn As NpgsqlConnection
    Private _db As String
    Private ReadOnly InitialDb As String
    Friend TranCount As Integer
    Friend NoCount As Boolean
    Friend TryDepth As Integer
    Friend DidDdl As Boolean
    Friend LastRowCount As Integer
    Friend LastError As Integer
    Shared ReadOnly ProcCache As New Dictionary(Of String, ProcDef)
    Shared ReadOnly Debug As Boolean = Environment.GetEnvironmentVariable("SQLSTANDIN_DEBUG") IsNot Nothing
    Shared ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

    ''' <summary>Opens the SQL Server database (PostgreSQL database of the lower-case name); throws if it does not exist.</summary>
    Public Sub New(database As String)
        If String.IsNullOrWhiteSpace(database) Then database = "master"
        Try
            Cn = EngineSupport.Connect(EngineSupport.PgDb(database))
        Catch e As PostgresException When e.SqlState = "3D000"
            Throw New TsqlError(4060, $"Cannot open database ""{database}"" requested by the login. The login failed.", 11)
        End Try
        _db = database : InitialDb = database
    End Sub

    Public ReadOnly Property Database As String
        Get
            Return _db
        End Get
    End Property

    Public ReadOnly Property InTransaction As Boolean
        Get
            Return TranCount > 0
        End Get
    End Property

    Friend ReadOnly Property Meta As DbMeta
        Get
            Return EngineSupport.Meta(Cn, EngineSupport.PgDb(_db))
        End Get
    End Property

    ' ---------------- entry points ----------------

    Public Function ExecuteBatch(sql As String, params As List(Of SqlParam)) As List(Of BatchResult)
        Dim results As New List(Of BatchResult)
        Dim sc As New Scope(Me, results)
        Try
            If params IsNot Nothing Then
                For Each p In params
                    Dim t = TType.Parse(If(p.TypeName, "nvarchar(4000)"))
                    sc.Vars(p.Name) = New TVar With {.Type = t, .Value = ConvertTo(p.Value, t, sc)}
                Next
            End If
            RunList(Tsql.Parse(sql), sc)
        Catch e As BatchAbort
        Catch e As Exception
            Record(results, Unexpected(e))
        End Try
        If params IsNot Nothing Then
            For Each p In params
                If p.IsOutput AndAlso sc.Vars.ContainsKey(p.Name) Then p.Value = sc.Vars(p.Name).Value
            Next
        End If
        Return results
    End Function

    Public Function ExecuteProcedure(name As String, params As List(Of SqlParam)) As List(Of BatchResult)
        Dim results As New List(Of BatchResult)
        Dim sc As New Scope(Me, results)
        Try
            Dim args As New List(Of (Name As String, Value As Object, IsOut As Boolean))
            For Each p In If(params, New List(Of SqlParam))
                args.Add((p.Name, p.Value, p.IsOutput))
            Next
            Dim outs As Dictionary(Of String, Object) = Nothing
            Dim status = CallProc(name, args, results, outs)
            For Each p In If(params, New List(Of SqlParam))
                If p.IsOutput AndAlso outs.ContainsKey(p.Name) Then p.Value = outs(p.Name)
            Next
            results.Add(New BatchResult With {.ReturnStatus = status})
        Catch e As BatchAbort
            results.Add(New BatchResult With {.ReturnStatus = -6})
        Catch e As Exception
            Record(results, Unexpected(e))
            results.Add(New BatchResult With {.ReturnStatus = -6})
        End Try
        Return results
    End Function

    Public Sub BeginTransaction()
        If TranCount = 0 Then Raw("BEGIN")
        TranCount += 1
    End Sub

    Public Sub CommitTransaction()
        If TranCount = 0 Then Throw New TsqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount -= 1
        If TranCount = 0 Then
            Try
                Raw("COMMIT")
            Catch e As PostgresException
                Throw EngineSupport.MapError(e, "COMMIT", Nothing, Nothing, _db)
            Finally
                EndTran()
            End Try
        End If
    End Sub

    Public Sub RollbackTransaction()
        If TranCount = 0 Then Throw New TsqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        TranCount = 0
        Raw("ROLLBACK")
        EndTran()
    End Sub

    Sub EndTran()
        If DidDdl Then EngineSupport.Invalidate(EngineSupport.PgDb(_db))
        DidDdl = False
    End Sub

    Public Sub ResetConnection()
        If TranCount > 0 Then RollbackTransaction()
        NoCount = False
        If Not String.Equals(_db, InitialDb, StringComparison.OrdinalIgnoreCase) Then
            UseDatabase(InitialDb)
        Else
            Raw("DISCARD TEMP; SET DateStyle = 'ISO, MDY'")
        End If
    End Sub

    Public Sub Close()
        Try
            If TranCount > 0 Then TranCount = 0 : Raw("ROLLBACK")
            Cn.Close()
        Catch
        End Try
    End Sub

    ' ---------------- PostgreSQL ----------------

    Sub Raw(sql As String)
        Using cmd As New NpgsqlCommand(sql, Cn) : cmd.ExecuteNonQuery() : End Using
    End Sub

    ''' <summary>Runs one statement; inside a transaction a savepoint undoes only that statement on error.</summary>
    Function Pg(Of T)(sql As String, f As Func(Of NpgsqlCommand, T), Optional verb As String = Nothing, Optional names As Dictionary(Of String, String) = Nothing) As T
        Dim sp = TranCount > 0
        If Debug Then Console.Error.WriteLine("PG: " & sql)
        If sp Then Raw("SAVEPOINT tsql_sp")
        Try
            Dim r As T
            Using cmd As New NpgsqlCommand(sql, Cn)
                r = f(cmd)
            End Using
            If sp Then Raw("RELEASE SAVEPOINT tsql_sp")
            LastError = 0
            Return r
        Catch e As PostgresException
            If sp Then Raw("ROLLBACK TO SAVEPOINT tsql_sp; RELEASE SAVEPOINT tsql_sp")
            Dim m As DbMeta = Nothing
            Try
                m = Meta
            Catch
            End Try
            Dim te = EngineSupport.MapError(e, verb, names, m, _db)
            LastError = te.Number
            Throw te
        End Try
    End Function

    Function Scalar(sql As String) As Object
        Return Pg(sql, Function(c) c.ExecuteScalar())
    End Function

    ' ---------------- interpreter ----------------

    Shared Function Unexpected(e As Exception) As TsqlError
        If TypeOf e Is TsqlError Then Return e
        ' Any failure that is not already a T-SQL error comes out as error 102 with the underlying
        ' message appended, so PostgreSQL or .NET failures that reach this point look like syntax
        ' errors to the caller.
        Return New TsqlError(102, "Incorrect syntax or a construct the SQL Server stand-in does not support (" & e.Message & ").", 15)
    End Function

    Sub Record(results As List(Of BatchResult), e As TsqlError)
        If Debug Then Console.Error.WriteLine("ERR " & e.Number & ": " & e.Message)
        results.Add(New BatchResult With {.ErrorNumber = e.Number, .ErrorMessage = e.Message, .ErrorSeverity = e.Severity, .ErrorState = e.State})
    End Sub

    Friend Sub RunList(list As List(Of Stmt), sc As Scope)
        For Each st In list
            If sc.Returned OrElse sc.BreakLoop OrElse sc.ContinueLoop Then Exit For
            Try
                Try
                    RunStmt(st, sc)
                Catch e As Exception When Not TypeOf e Is TsqlError AndAlso Not TypeOf e Is BatchAbort
                    Throw Unexpected(e)
                End Try
            Catch e As TsqlError When TryDepth = 0
                LastError = e.Number
                Record(sc.Results, e)
                If Not e.StatementOnly Then Throw New BatchAbort()
            End Try
        Next
    End Sub

    Sub RunStmt(s As Stmt, sc As Scope)
        Select Case s.Kind
            Case "BLOCK" : RunList(s.Body, sc)
            Case "IF"
                If Cond(s.Cond, sc) Then
                    RunList(s.Body, sc)
                ElseIf s.Alt IsNot Nothing Then
                    RunList(s.Alt, sc)
                End If
            Case "WHILE"
                While Not sc.Returned AndAlso Cond(s.Cond, sc)
                    RunList(s.Body, sc)
                    sc.ContinueLoop = False
                    If sc.BreakLoop Then sc.BreakLoop = False : Exit While
                End While
            Case "TRY"
                Dim err As TsqlError = Nothing
                TryDepth += 1
                Try
                    RunList(s.Body, sc)
                Catch e As TsqlError
                    err = e
                Finally
                    TryDepth -= 1
                End Try
                If err IsNot Nothing Then
                    Dim prev = sc.CurErr
                    sc.CurErr = err
                    RunList(s.Alt, sc)
                    sc.CurErr = prev
                End If
            Case "BEGINTRAN" : BeginTransaction()
            Case "COMMIT" : CommitTransaction()
            Case "ROLLBACK" : RollbackTransaction()
            Case "MODULE" : CreateModule(s, sc)
            Case Else : RunSql(s.Toks, sc)
        End Select
    End Sub

    Function Cond(toks As List(Of Tok), sc As Scope) As Boolean
        Dim x As New Xlat(toks, sc)
        Return CInt(Scalar("SELECT CASE WHEN " & x.RwStr(0, toks.Count) & " THEN 1 ELSE 0 END")) = 1
    End Function

    ''' <summary>Evaluates an expression (tokens a..b) on PostgreSQL, cast to the type given.</summary>
    Function Eval(toks As List(Of Tok), a As Integer, b As Integer, t As TType, sc As Scope) As Object
        Dim part = toks.GetRange(a, b - a)
        Dim x As New Xlat(part, sc)
        Dim e = x.RwStr(0, part.Count)
        Dim v = Scalar("SELECT " & If(t Is Nothing, e, "CAST((" & e & ") AS " & t.Pg() & ")"))
        Return If(v Is Nothing, DBNull.Value, v)
    End Function

    Sub RunSql(toks As List(Of Tok), sc As Scope)
        Dim f = toks(0).Up
        Select Case f
            Case "DECLARE" : DeclareStmt(toks, sc) : Return
            Case "SET" : SetStmt(toks, sc) : Return
            Case "EXEC", "EXECUTE" : ExecStmt(toks, sc) : Return
            Case "RETURN"
                If toks.Count > 1 Then sc.ReturnValue = Eval(toks, 1, toks.Count, If(sc.RetType, New TType With {.Name = "int"}), sc)
                sc.Returned = True : Return
            Case "PRINT"
                sc.Results.Add(New BatchResult With {.ErrorMessage = Convert.ToString(Eval(toks, 1, toks.Count, Nothing, sc), Inv), .ErrorSeverity = 0})
                Return
            Case "RAISERROR" : RaiseError(toks, sc) : Return
            Case "THROW"
                If toks.Count = 1 Then
                    If sc.CurErr IsNot Nothing Then Throw sc.CurErr
                    Throw New TsqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.")
                End If
                Dim x As New Xlat(toks, sc)
                Dim a = x.SplitCommas(1, toks.Count)
                ' The number is passed on without the range check SQL Server applies to THROW,
                ' which requires a number of 50000 or more; severity is always 16, as in SQL
                ' Server.
                Throw New TsqlError(CInt(Eval(toks, a(0)(0), a(0)(1), Nothing, sc)), CStr(Eval(toks, a(1)(0), a(1)(1), Nothing, sc)), 16, CByte(Eval(toks, a(2)(0), a(2)(1), Nothing, sc)))
            Case "BREAK" : sc.BreakLoop = True : Return
            Case "CONTINUE" : sc.ContinueLoop = True : Return
            Case "USE"
                Dim nm = toks(1).Text
                UseDatabase(nm)
                sc.Results.Add(New BatchResult With {.NewDatabase = nm})
                Return
            Case "BACKUP" : Backup(toks, sc) : Return
            ' SAVE TRANSACTION is accepted and does nothing: no savepoint is created, and ROLLBACK
            ' here always ends the whole transaction, so a rollback cannot return to a named
            ' savepoint as it can in SQL Server.
            Case "SAVE" : Return
            Case "CREATE", "DROP"
                If toks(1).IsWord("DATABASE") Then CreateDropDatabase(toks, sc) : Return
                If f = "DROP" AndAlso toks(1).IsWord("PROC", "PROCEDURE", "FUNCTION") Then DropModule(toks) : Return
            ' These statements, which SQL Server runs, are rejected here as error 102.
            Case "GOTO", "WAITFOR", "MERGE", "OPEN", "FETCH", "CLOSE", "DEALLOCATE"
                Throw New TsqlError(102, $"Incorrect syntax near '{toks(0).Text}' (not supported by the SQL Server stand-in).", 15)
        End Select
        Dim x2 As New Xlat(New List(Of Tok)(toks), sc)
        Dim sql = x2.Statement()
        RunTranslated(x2, sql, sc)
    End Sub

    Sub RunTranslated(x As Xlat, sql As String, sc As Scope)
        Select Case x.Kind
            Case "QUERY"
                Dim m = Meta
                Dim res = Pg(sql, Function(c)
                                      Using rd = c.ExecuteReader()
                                          Return EngineSupport.ReadResult(rd, x, m)
                                      End Using
                                  End Function, "SELECT", x.Names)
                LastRowCount = res.Rows.Count
                If x.Assign.Count > 0 Then
                    If res.Rows.Count > 0 Then
                        Dim last = res.Rows(res.Rows.Count - 1)
                        For i = 0 To x.Assign.Count - 1
                            Dim v = sc.GetVar(x.Assign(i))
                            v.Value = ConvertTo(last(i), v.Type, sc)
                        Next
                    End If
                Else
                    sc.Results.Add(res)
                End If
            Case "DML"
                Dim n = Pg(sql, Function(c) c.ExecuteNonQuery(), x.T(0).Text, x.Names)
                LastRowCount = n
                sc.Results.Add(New BatchResult With {.RowCount = If(NoCount, -1, n)})
            Case Else
                If x.Comments.Count > 0 Then sql &= "; " & String.Join("; ", x.Comments)
                Pg(sql, Function(c) c.ExecuteNonQuery(), "ALTER", x.Names)
                Ddl()
                LastRowCount = 0
                sc.Results.Add(New BatchResult)
        End Select
    End Sub

    Sub Ddl()
        EngineSupport.Invalidate(EngineSupport.PgDb(_db))
        If TranCount > 0 Then DidDdl = True
    End Sub

    Sub DeclareStmt(toks As List(Of Tok), sc As Scope)
        Dim x As New Xlat(toks, sc)
        For Each it In x.SplitCommas(1, toks.Count)
            Dim p = it(0)
            Dim name = toks(p).Text
            p += 1
            If toks(p).IsWord("AS") Then p += 1
            ' Table variables and cursors, both valid in SQL Server, are refused here.
            If toks(p).IsWord("TABLE", "CURSOR") Then Throw New TsqlError(102, "Table variables and cursors are not supported by the SQL Server stand-in.", 15)
            Dim t = Tsql.ReadType(toks, p)
            Dim v As New TVar With {.Type = t}
            sc.Vars(name) = v
            If p < it(1) AndAlso toks(p).IsOp("=") Then v.Value = Eval(toks, p + 1, it(1), t, sc)
        Next
    End Sub

    Sub SetStmt(toks As List(Of Tok), sc As Scope)
        If toks(1).Kind = TK.Var Then
            Dim v = sc.GetVar(toks(1).Text)
            Dim op = toks(2).Text
            Dim e As New List(Of Tok)
            If op.Length = 2 AndAlso op.EndsWith("=") Then
                e.Add(toks(1)) : e.Add(New Tok(TK.Op, op.Substring(0, 1))) : e.Add(New Tok(TK.Op, "("))
                e.AddRange(toks.GetRange(3, toks.Count - 3)) : e.Add(New Tok(TK.Op, ")"))
            Else
                e.AddRange(toks.GetRange(3, toks.Count - 3))
            End If
            v.Value = Eval(e, 0, e.Count, v.Type, sc)
            Return
        End If
        ' Only NOCOUNT and DATEFORMAT take effect; other SET options such as XACT_ABORT, DATEFIRST
        ' or ANSI_NULLS fall through this Select and are ignored without an error.
        Select Case toks(1).Up
            Case "NOCOUNT" : NoCount = toks(2).IsWord("ON")
            Case "DATEFORMAT"
                Dim f = toks(2).Text.ToLowerInvariant()
                ' Only the first letter of the format is read, so dmy and dym both become DMY, ymd
                ' and ydm both YMD, and mdy or myd become MDY, whereas SQL Server keeps all six
                ' orders distinct.
                Raw("SET DateStyle = 'ISO, " & If(f.StartsWith("d"), "DMY", If(f.StartsWith("y"), "YMD", "MDY")) & "'")
        End Select
    End Sub

    Sub RaiseError(toks As List(Of Tok), sc As Scope)
        Dim x As New Xlat(toks, sc)
        Dim o = 1
        Dim e = If(toks(o).IsOp("("), x.M(o), toks.Count)
        Dim a = x.SplitCommas(o + If(toks(o).IsOp("("), 1, 0), e)
        Dim msgv = Eval(toks, a(0)(0), a(0)(1), Nothing, sc)
        Dim sev = If(a.Count > 1, CInt(Eval(toks, a(1)(0), a(1)(1), Nothing, sc)), 16)
        Dim st = If(a.Count > 2, CInt(Eval(toks, a(2)(0), a(2)(1), Nothing, sc)), 1)
        Dim num = 50000
        Dim msg As String
        If TypeOf msgv Is String Then
            msg = CStr(msgv)
            Dim k = 3
            ' Width, precision and flags are matched but not applied, and %x, %X and %o print the
            ' value in decimal, so '%5d' with 7 gives '7' where SQL Server pads it to five
            ' characters.
            msg = Text.RegularExpressions.Regex.Replace(msg, "%[-+ 0#]*\d*(\.\d+)?[sdiuxXo]", Function(m)
                                                                                                  If k >= a.Count Then Return "(null)"
                                                                                                  Dim v = Eval(toks, a(k)(0), a(k)(1), Nothing, sc) : k += 1
                                                                                                  Return Convert.ToString(v, Inv)
                                                                                              End Function)
        Else
            ' A numeric message id is not looked up in sys.messages as SQL Server does; the
            ' message text is just 'Error ' followed by the number.
            num = CInt(msgv) : msg = "Error " & num
        End If
        If sev <= 10 Then
            sc.Results.Add(New BatchResult With {.ErrorMessage = msg, .ErrorSeverity = 0, .ErrorState = CByte(st)})
        Else
            Throw New TsqlError(num, msg, CByte(Math.Min(sev, 25)), CByte(st))
        End If
    End Sub

    ' ---------------- values ----------------

    ''' <summary>A .NET value as a PostgreSQL literal of the T-SQL type (strings stay untyped, as SQL Server converts them).</summary>
    Friend Shared Function Render(v As Object, t As TType) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return If(t Is Nothing OrElse t.IsString, "NULL", "CAST(NULL AS " & t.Pg() & ")")
        Select Case True
            Case TypeOf v Is String : Return Tsql.Quote(CStr(v))
            Case TypeOf v Is Boolean : Return If(CBool(v), "true", "false")
            Case TypeOf v Is Byte, TypeOf v Is Short, TypeOf v Is Integer, TypeOf v Is Long, TypeOf v Is Decimal, TypeOf v Is SByte, TypeOf v Is UShort, TypeOf v Is UInteger, TypeOf v Is ULong
                Dim s = Convert.ToString(v, Inv)
                Return If(s.StartsWith("-"), "(" & s & ")", s)
            Case TypeOf v Is Double, TypeOf v Is Single
                Return "CAST('" & Convert.ToDouble(v).ToString("R", Inv) & "' AS double precision)"
            Case TypeOf v Is DateTime
                Dim pg = If(t IsNot Nothing AndAlso t.IsDate, t.Pg(), "timestamp(3)")
                Return "CAST('" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Inv) & "' AS " & pg & ")"
            Case TypeOf v Is Byte() : Return "'\x" & Convert.ToHexString(CType(v, Byte())) & "'::bytea"
            Case TypeOf v Is Guid : Return "CAST('" & v.ToString() & "' AS uuid)"
            Case TypeOf v Is TimeSpan : Return "CAST('" & CType(v, TimeSpan).ToString("c") & "' AS interval)"
        End Select
        Return Tsql.Quote(Convert.ToString(v, Inv))
    End Function

    ''' <summary>Converts a value to the .NET type that holds the T-SQL type (as SQL Server converts on assignment).</summary>
    Friend Function ConvertTo(v As Object, t As TType, sc As Scope) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        If t.IsString Then
            Dim s As String
            If TypeOf v Is String Then
                s = CStr(v)
            ElseIf TypeOf v Is Boolean Then
                s = If(CBool(v), "1", "0")
            ElseIf TypeOf v Is DateTime OrElse TypeOf v Is Double OrElse TypeOf v Is Single Then
                s = CStr(Scalar("SELECT tsql_tostr(" & Render(v, Nothing) & ", 0)"))
            Else
                s = Convert.ToString(v, Inv)
            End If
            If t.Len > 0 AndAlso s.Length > t.Len AndAlso Not t.Name.EndsWith("text") Then s = s.Substring(0, t.Len)
            Return s
        End If
        If TypeOf v Is String AndAlso CStr(v).Trim(" "c) = "" AndAlso Array.IndexOf({"int", "integer", "bigint", "smallint", "tinyint", "bit"}, t.Name) >= 0 Then v = 0
        If TypeOf v Is String Then
            Dim r = Scalar("SELECT CAST(" & Tsql.Quote(CStr(v)) & " AS " & t.Pg() & ")")
            Return If(r Is Nothing, DBNull.Value, r)
        End If
        Select Case t.Name
            Case "int", "integer" : Return Convert.ToInt32(v)
            Case "bigint" : Return Convert.ToInt64(v)
            Case "smallint", "tinyint" : Return Convert.ToInt16(v)
            Case "bit" : Return Convert.ToBoolean(v)
            Case "decimal", "numeric", "dec", "money", "smallmoney"
                Dim d = Convert.ToDecimal(v)
                Return If(t.Prec > 0 OrElse t.Name.Contains("money"), Math.Round(d, If(t.Name.Contains("money"), 4, t.Scale), MidpointRounding.AwayFromZero), Math.Round(d, 0, MidpointRounding.AwayFromZero))
            Case "float", "real" : Return Convert.ToDouble(v)
            Case "date" : Return Convert.ToDateTime(v).Date
            Case "datetime", "datetime2", "smalldatetime"
                If TypeOf v Is DateTime Then Return v
        End Select
        Return v
    End Function

    ' ---------------- procedures and functions ----------------

    Friend Function ParseModule(text As String) As ProcDef
        SyncLock ProcCache
            Dim c As ProcDef = Nothing
            If ProcCache.TryGetValue(text, c) Then Return c
        End SyncLock
        Dim t = Tsql.Tokenize(text)
        Dim m = Tsql.Matches(t)
        Dim p = 1
        If t(p).IsWord("OR") Then p += 2
        Dim isFunc = t(p).IsWord("FUNCTION")
        p += 1
        Dim d As New ProcDef
        Dim x As New Xlat(t, Nothing)
        d.Name = x.ObjName(p).Text
        Dim paren = t(p).IsOp("(")
        Dim close = If(paren, m(p), -1)
        If paren Then p += 1
        While p < t.Count AndAlso t(p).Kind = TK.Var
            Dim nm = t(p).Text
            p += 1
            If t(p).IsWord("AS") Then p += 1
            Dim ty = Tsql.ReadType(t, p)
            If t(p).IsWord("VARYING") Then p += 1
            Dim def As List(Of Tok) = Nothing
            If t(p).IsOp("=") Then
                p += 1
                def = New List(Of Tok)
                While p < t.Count AndAlso Not t(p).IsOp(",") AndAlso p <> close AndAlso Not t(p).IsWord("OUT", "OUTPUT", "READONLY", "AS")
                    def.Add(t(p)) : p += 1
                End While
            End If
            Dim isOut = False
            While t(p).IsWord("OUT", "OUTPUT", "READONLY")
                isOut = isOut OrElse Not t(p).IsWord("READONLY") : p += 1
            End While
            d.Params.Add((nm, ty, def, isOut))
            If t(p).IsOp(",") Then p += 1
        End While
        If paren Then p = close + 1
        If isFunc Then
            p += 1 ' RETURNS
            d.RetType = Tsql.ReadType(t, p)
        End If
        While p < t.Count AndAlso Not t(p).IsWord("AS") : p += 1 : End While
        p += 1
        d.Body = If(p < t.Count, Tsql.Parse(text.Substring(t(p).Pos)), New List(Of Stmt))
        SyncLock ProcCache : ProcCache(text) = d : End SyncLock
        Return d
    End Function

    Function ModuleText(name As String, Optional type As String = Nothing) As String
        Dim r = Scalar("SELECT definition FROM tsql_modules WHERE name = " & Tsql.Quote(name) & If(type Is Nothing, "", " AND type = " & Tsql.Quote(type)))
        Return If(r Is Nothing OrElse TypeOf r Is DBNull, Nothing, CStr(r))
    End Function

    Friend Function CallProc(name As String, args As List(Of (Name As String, Value As Object, IsOut As Boolean)), results As List(Of BatchResult),
                             ByRef outs As Dictionary(Of String, Object)) As Integer
        Dim nm = name
        If nm.Contains("."c) Then nm = nm.Substring(nm.LastIndexOf("."c) + 1)
        nm = nm.Trim("["c, "]"c)
        Dim text = ModuleText(nm, "P")
        If text Is Nothing Then Throw New TsqlError(2812, $"Could not find stored procedure '{name}'.")
        Dim d = ParseModule(text)
        Dim sc As New Scope(Me, results)
        Bind(d, args, sc)
        Dim nc = NoCount
        Try
            RunList(d.Body, sc)
        Finally
            NoCount = nc
        End Try
        outs = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i = 0 To d.Params.Count - 1
            If d.Params(i).IsOut Then
                outs(d.Params(i).Name) = sc.Vars(d.Params(i).Name).Value
                If i < args.Count AndAlso String.IsNullOrEmpty(args(i).Name) Then outs("#" & i) = sc.Vars(d.Params(i).Name).Value
            End If
        Next
        Return If(sc.ReturnValue Is Nothing OrElse TypeOf sc.ReturnValue Is DBNull, 0, CInt(sc.ReturnValue))
    End Function

    Sub Bind(d As ProcDef, args As List(Of (Name As String, Value As Object, IsOut As Boolean)), sc As Scope)
        For i = 0 To d.Params.Count - 1
            Dim pd = d.Params(i)
            Dim found = False, val As Object = Nothing
            For k = 0 To args.Count - 1
                If String.Equals(args(k).Name, pd.Name, StringComparison.OrdinalIgnoreCase) OrElse (String.IsNullOrEmpty(args(k).Name) AndAlso k = i) Then
                    found = Not (TypeOf args(k).Value Is DefaultArg) : val = args(k).Value : Exit For
                End If
            Next
            Dim v As New TVar With {.Type = pd.Type}
            If found Then
                v.Value = ConvertTo(val, pd.Type, sc)
            ElseIf pd.Def IsNot Nothing Then
                v.Value = Eval(pd.Def, 0, pd.Def.Count, pd.Type, sc)
            Else
                Throw New TsqlError(201, $"Procedure or function '{d.Name}' expects parameter '{pd.Name}', which was not supplied.")
            End If
            sc.Vars(pd.Name) = v
        Next
    End Sub

    Friend Class DefaultArg
    End Class

    ''' <summary>Calls a user scalar function; the result comes back as a literal for the calling statement.</summary>
    Friend Function CallFunction(name As String, argSql As List(Of String), caller As Scope) As String
        Dim text = Meta.Funcs(name.ToLowerInvariant())
        Dim d = ParseModule(text)
        Dim args As New List(Of (Name As String, Value As Object, IsOut As Boolean))
        For Each a In argSql
            Dim v = Scalar("SELECT " & a)
            args.Add((Nothing, If(v, DBNull.Value), False))
        Next
        Dim sc As New Scope(Me, New List(Of BatchResult)) With {.RetType = d.RetType}
        Bind(d, args, sc)
        RunList(d.Body, sc)
        Return Render(If(sc.ReturnValue, DBNull.Value), d.RetType) & If(d.RetType.IsString, "::text", "")
    End Function

    Sub CreateModule(s As Stmt, sc As Scope)
        Dim p = 1
        Dim orAlter = s.Toks(1).IsWord("OR")
        If orAlter Then p = 3
        Dim what = s.Toks(p).Up
        If what = "VIEW" Then
            Dim x As New Xlat(New List(Of Tok)(s.Toks), sc)
            If orAlter Then x.T.RemoveRange(1, 2) : x.T(0) = New Tok(TK.Word, "ALTER") : x.M = Tsql.Matches(x.T)
            RunTranslated(x, x.Statement(), sc)
            Return
        End If
        ' CREATE TRIGGER is refused here, although SQL Server accepts it.
        If what = "TRIGGER" Then Throw New TsqlError(102, "Triggers are not supported by the SQL Server stand-in.", 15)
        Dim d = ParseModule(s.Text)
        Dim exists = ModuleText(d.Name) IsNot Nothing
        If s.First = "CREATE" AndAlso Not orAlter AndAlso exists Then Throw New TsqlError(2714, $"There is already an object named '{d.Name}' in the database.")
        If s.First = "ALTER" AndAlso Not exists Then Throw New TsqlError(208, $"Invalid object name '{d.Name}'.")
        Pg("INSERT INTO tsql_modules (name, type, definition) VALUES (" & Tsql.Quote(d.Name) & ", " & Tsql.Quote(If(what = "FUNCTION", "FN", "P")) & ", " & Tsql.Quote(s.Text) &
           ") ON CONFLICT (name) DO UPDATE SET type = EXCLUDED.type, definition = EXCLUDED.definition", Function(c) c.ExecuteNonQuery())
        Ddl()
        sc.Results.Add(New BatchResult)
    End Sub

    Sub DropModule(toks As List(Of Tok))
        Dim p = 2
        Dim ifx = toks(p).IsWord("IF")
        If ifx Then p += 2
        Dim x As New Xlat(toks, Nothing)
        For Each it In x.SplitCommas(p, toks.Count)
            Dim q = it(0)
            Dim n = x.ObjName(q).Text
            Dim cnt = Pg("DELETE FROM tsql_modules WHERE name = " & Tsql.Quote(n), Function(c) c.ExecuteNonQuery())
            If cnt = 0 AndAlso Not ifx Then Throw New TsqlError(3701, $"Cannot drop the {If(toks(1).IsWord("FUNCTION"), "function", "procedure")} '{n}', because it does not exist or you do not have permission.", 11)
        Next
        Ddl()
    End Sub

    Sub ExecStmt(toks As List(Of Tok), sc As Scope)
        Dim x As New Xlat(toks, sc)
        Dim p = 1
        If toks(p).IsOp("(") Then
            Dim sql = CStr(Eval(toks, p + 1, x.M(p), Nothing, sc))
            Dim inner As New Scope(Me, sc.Results)
            RunList(Tsql.Parse(sql), inner)
            Return
        End If
        Dim retVar As String = Nothing
        If toks(p).Kind = TK.Var AndAlso toks(p + 1).IsOp("=") Then retVar = toks(p).Text : p += 2
        Dim nameTok = x.ObjName(p)
        Dim name = nameTok.Text
        If nameTok.Kind = TK.Var Then name = CStr(sc.GetVar(name).Value)
        Dim args As New List(Of (Name As String, Value As Object, IsOut As Boolean))
        Dim targets As New List(Of String)
        If p < toks.Count Then
            For Each it In x.SplitCommas(p, toks.Count)
                Dim a = it(0), b = it(1)
                Dim an As String = Nothing
                If b - a >= 3 AndAlso toks(a).Kind = TK.Var AndAlso toks(a + 1).IsOp("=") Then an = toks(a).Text : a += 2
                Dim isOut = toks(b - 1).IsWord("OUT", "OUTPUT")
                If isOut Then b -= 1
                Dim v As Object
                If b - a = 1 AndAlso toks(a).IsWord("DEFAULT") Then
                    v = New DefaultArg()
                ElseIf b - a = 1 AndAlso toks(a).Kind = TK.Var AndAlso Not toks(a).Text.StartsWith("@@") Then
                    v = sc.GetVar(toks(a).Text).Value
                ElseIf b - a = 1 AndAlso toks(a).Kind = TK.Str Then
                    v = toks(a).Text
                ElseIf b - a = 1 AndAlso toks(a).Kind = TK.Word AndAlso Not toks(a).IsWord("NULL") Then
                    v = toks(a).Text
                Else
                    v = Eval(toks, a, b, Nothing, sc)
                End If
                args.Add((an, v, isOut))
                targets.Add(If(isOut AndAlso toks(b - 1).Kind = TK.Var, toks(b - 1).Text, Nothing))
            Next
        End If
        Dim outs As Dictionary(Of String, Object) = Nothing
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim inner As New Scope(Me, sc.Results)
            If args.Count > 1 Then
                Dim defs = Tsql.Tokenize(CStr(args(1).Value))
                Dim dx As New Xlat(defs, Nothing)
                Dim k = 2
                For Each it In dx.SplitCommas(0, defs.Count)
                    Dim q = it(0)
                    Dim pn = defs(q).Text
                    q += 1
                    If defs(q).IsWord("AS") Then q += 1
                    Dim ty = Tsql.ReadType(defs, q)
                    ' A parameter declared in the definition but not passed is bound to NULL,
                    ' whereas SQL Server's sp_executesql raises an error for a declared parameter
                    ' left without a value.
                    Dim val As Object = DBNull.Value
                    For j = 2 To args.Count - 1
                        If String.Equals(args(j).Name, pn, StringComparison.OrdinalIgnoreCase) OrElse (args(j).Name Is Nothing AndAlso j = k) Then val = args(j).Value
                    Next
                    inner.Vars(pn) = New TVar With {.Type = ty, .Value = ConvertTo(val, ty, sc)}
                    k += 1
                Next
            End If
            RunList(Tsql.Parse(CStr(args(0).Value)), inner)
            For j = 2 To args.Count - 1
                If targets(j) IsNot Nothing Then
                    ' Only OUTPUT arguments passed by name are copied back: for a positional
                    ' argument the lookup key is empty and no inner variable matches, while SQL
                    ' Server also returns positional OUTPUT arguments.
                    Dim src = If(args(j).Name, "")
                    If inner.Vars.ContainsKey(src) Then sc.GetVar(targets(j)).Value = ConvertTo(inner.Vars(src).Value, sc.GetVar(targets(j)).Type, sc)
                End If
            Next
            Return
        End If
        Dim status = CallProc(name, args, sc.Results, outs)
        For j = 0 To args.Count - 1
            If targets(j) IsNot Nothing Then
                Dim key = If(args(j).Name, "#" & j)
                If outs.ContainsKey(key) Then sc.GetVar(targets(j)).Value = ConvertTo(outs(key), sc.GetVar(targets(j)).Type, sc)
            End If
        Next
        If retVar IsNot Nothing Then sc.GetVar(retVar).Value = status
    End Sub

    ' ---------------- databases ----------------

    Sub UseDatabase(name As String)
        If TranCount > 0 Then Throw New TsqlError(574, "USE statement cannot be used inside a user transaction (SQL Server stand-in).")
        Dim c As NpgsqlConnection
        Try
            c = EngineSupport.Connect(EngineSupport.PgDb(name))
        Catch e As PostgresException When e.SqlState = "3D000"
            Throw New TsqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.")
        End Try
        Cn.Close()
        Cn = c : _db = name
    End Sub

    Sub CreateDropDatabase(toks As List(Of Tok), sc As Scope)
        Dim p = 2
        Dim ifx = toks(p).IsWord("IF")
        If ifx Then p += 2
        Dim name = toks(p).Text
        Dim pgn = EngineSupport.PgDb(name)
        If TranCount > 0 Then Throw New TsqlError(226, toks(0).Up & " DATABASE statement not allowed within multi-statement transaction.")
        If toks(0).IsWord("CREATE") Then
            Try
                Pg("CREATE DATABASE " & Tsql.PgName(pgn), Function(c) c.ExecuteNonQuery())
            Catch e As TsqlError When e.Number = 1801
                Throw New TsqlError(1801, $"Database '{name}' already exists. Choose a different database name.")
            End Try
            EngineSupport.Forget(pgn)
            EngineSupport.Connect(pgn).Close()
        Else
            If pgn = EngineSupport.PgDb(_db) Then Throw New TsqlError(3702, $"Cannot drop database ""{name}"" because it is currently in use.")
            If pgn = "postgres" Then Throw New TsqlError(3708, $"Cannot drop the database '{name}' because it is a system database.")
            Try
                ' WITH (FORCE) ends other PostgreSQL connections to the database, so the drop
                ' succeeds even while another session uses it, where SQL Server refuses to drop a
                ' database that is in use.
                Pg("DROP DATABASE " & If(ifx, "IF EXISTS ", "") & Tsql.PgName(pgn) & " WITH (FORCE)", Function(c) c.ExecuteNonQuery())
            Catch e As TsqlError When e.Number = 911
                Throw New TsqlError(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission.", 11)
            End Try
            EngineSupport.Forget(pgn)
        End If
        sc.Results.Add(New BatchResult)
    End Sub

    ''' <summary>BACKUP DATABASE name TO DISK = path: a pg_dump archive at the path. Backslashes become slashes;
    ''' a drive letter X: maps to $SQLSERVER_DRIVES/x (default /tmp/sqlserver-drives/x).</summary>
    Sub Backup(toks As List(Of Tok), sc As Scope)
        Dim x As New Xlat(toks, sc)
        Dim p = 2
        Dim name = If(toks(p).Kind = TK.Var, CStr(sc.GetVar(toks(p).Text).Value), toks(p).Text)
        Dim eq = p
        While Not toks(eq).IsOp("=") : eq += 1 : End While
        ' Options after WITH, such as INIT or COMPRESSION, only mark where the path expression
        ' ends; none of them is applied to the dump.
        Dim w = x.FindWord(eq, toks.Count, "WITH")
        Dim path = CStr(Eval(toks, eq + 1, If(w > 0, w, toks.Count), Nothing, sc))
        Dim local = MapPath(path)
        Dim dir = IO.Path.GetDirectoryName(local)
        If dir <> "" AndAlso Not IO.Directory.Exists(dir) Then
            sc.Results.Add(New BatchResult With {.ErrorNumber = 3201, .ErrorMessage = $"Cannot open backup device '{path}'. Operating system error 3(The system cannot find the path specified.).", .ErrorSeverity = 16})
            Throw New TsqlError(3013, "BACKUP DATABASE is terminating abnormally.")
        End If
        Dim exe = "/usr/lib/postgresql/15/bin/pg_dump"
        If Not IO.File.Exists(exe) Then exe = "pg_dump"
        Dim psi As New ProcessStartInfo(exe) With {.RedirectStandardError = True, .UseShellExecute = False}
        For Each a In {"-h", "127.0.0.1", "-p", EngineSupport.Port, "-U", "postgres", "-Fc", "-f", local, EngineSupport.PgDb(name)}
            psi.ArgumentList.Add(a)
        Next
        Using pr = Process.Start(psi)
            Dim err = pr.StandardError.ReadToEnd()
            pr.WaitForExit()
            If pr.ExitCode <> 0 Then
                sc.Results.Add(New BatchResult With {.ErrorNumber = 3201, .ErrorMessage = $"Cannot open backup device '{path}'. {err.Trim()}", .ErrorSeverity = 16})
                Throw New TsqlError(3013, "BACKUP DATABASE is terminating abnormally.")
            End If
        End Using
        sc.Results.Add(New BatchResult With {.ErrorMessage = $"BACKUP DATABASE successfully processed the database '{name}' to '{path}'.", .ErrorSeverity = 0})
    End Sub

    Public Shared Function MapPath(path As String) As String
        Dim p = path.Replace("\"c, "/"c)
        If p.Length >= 2 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then
            Dim root = If(Environment.GetEnvironmentVariable("SQLSERVER_DRIVES"), "/tmp/sqlserver-drives")
            p = root.TrimEnd("/"c) & "/" & Char.ToLowerInvariant(p(0)) & "/" & p.Substring(2).TrimStart("/"c)
        End If
        Return p
    End Function
End Class
