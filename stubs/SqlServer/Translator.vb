' Stands in for Microsoft SQL Server: rewrites one T-SQL statement (query, DML or DDL) as PostgreSQL SQL.
' Names fold to lower case in PostgreSQL; the case written is kept in Names/Aliases to name result columns.

Public Interface IXlatContext
    Function VarLiteral(name As String) As String
    Function VarType(name As String) As TType
    Function IsUserFunction(name As String) As Boolean
    Function CallFunction(name As String, args As List(Of String)) As String
    Function ErrorFunc(name As String) As String
    ReadOnly Property TranCount As Integer
End Interface

Public Class Xlat
    Public T As List(Of Tok)
    Public M As Integer()
    Public R As IXlatContext
    Public Names As New Dictionary(Of String, String)
    Public Aliases As New HashSet(Of String)
    Public Assign As New List(Of String)
    Public Kind As String = "QUERY"      ' QUERY, DML, DDL
    Private Sb As New StringBuilder
    Private nn As Integer

    ''' <summary>
    ''' ISNULL becomes COALESCE, whose result takes the common type of its arguments. SQL Server's
    ''' ISNULL takes the type of its first argument. REPLICATE becomes repeat, which gives an empty
    ''' string for a negative count where SQL Server gives NULL.
    ''' </summary>
    Shared ReadOnly Renames As New Dictionary(Of String, String) From {
        {"ISNULL", "COALESCE"}, {"SUM", "tsql_sum"}, {"LEN", "tsql_len"}, {"CHARINDEX", "tsql_charindex"},
        {"ISNUMERIC", "tsql_isnumeric"}, {"REPLICATE", "repeat"}, {"SPACE", "tsql_space"}, {"QUOTENAME", "tsql_quotename"},
        {"OBJECT_ID", "tsql_object_id"}, {"DB_ID", "tsql_db_id"}, {"NEWID", "gen_random_uuid"}, {"SCOPE_IDENTITY", "tsql_identity"},
        {"DATALENGTH", "octet_length"}, {"COUNT_BIG", "count"}}
    Shared ReadOnly Specials As New HashSet(Of String) From {
        "CONVERT", "TRY_CONVERT", "CAST", "TRY_CAST", "COUNT", "DATEPART", "DATEDIFF", "DATEADD", "DATENAME", "YEAR", "MONTH", "DAY",
        "GETDATE", "SYSDATETIME", "GETUTCDATE", "IIF", "ERROR_MESSAGE", "ERROR_NUMBER", "ERROR_SEVERITY", "ERROR_STATE",
        "ERROR_LINE", "ERROR_PROCEDURE", "DB_NAME", "XACT_STATE"}
    Shared ReadOnly Hints As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "TABLOCK", "TABLOCKX", "NOWAIT", "READPAST", "XLOCK", "PAGLOCK", "READCOMMITTED", "SERIALIZABLE"}

    Public Sub New(toks As List(Of Tok), ctx As IXlatContext)
        T = toks : R = ctx : M = Tsql.Matches(T)
    End Sub

    Sub Emit(s As String)
        If Sb.Length > 0 AndAlso s.Length > 0 Then
            Dim lc = Sb(Sb.Length - 1), fc = s(0)
            If "(.".IndexOf(lc) < 0 AndAlso ".,)".IndexOf(fc) < 0 Then Sb.Append(" "c)
        End If
        Sb.Append(s)
    End Sub

    Public Function RwStr(a As Integer, b As Integer) As String
        Dim keep = Sb
        Sb = New StringBuilder
        Rw(a, b)
        Dim r = Sb.ToString()
        Sb = keep
        Return r
    End Function

    Function Ident(k As Tok) As String
        If k.Kind = TK.Word OrElse k.Kind = TK.QIdent Then
            Dim l = k.Text.ToLowerInvariant()
            If Not Names.ContainsKey(l) AndAlso k.Text <> l Then Names(l) = k.Text
        End If
        Return Tsql.PgName(k.Text)
    End Function

    Function IsId(i As Integer) As Boolean
        Return i < T.Count AndAlso T(i).IsIdent
    End Function

    ''' <summary>Reads a possibly qualified object name (db..x, dbo.x, [dbo].[x]); returns the last part.</summary>
    Function ObjName(ByRef p As Integer) As Tok
        Dim last As Tok = T(p)
        p += 1
        While p + 1 < T.Count AndAlso T(p).IsOp(".")
            If T(p + 1).IsOp(".") Then p += 1 : Continue While
            last = T(p + 1) : p += 2
        End While
        Return last
    End Function

    Function SplitCommas(a As Integer, b As Integer) As List(Of Integer())
        Dim r As New List(Of Integer())
        Dim s = a, i = a
        While i < b
            If T(i).IsOp("(") Then i = M(i) + 1 : Continue While
            If T(i).IsOp(",") Then r.Add({s, i}) : s = i + 1
            i += 1
        End While
        If b > s OrElse r.Count > 0 Then r.Add({s, b})
        Return r
    End Function

    Function FindWord(a As Integer, b As Integer, ParamArray w() As String) As Integer
        Dim i = a
        While i < b
            If T(i).IsOp("(") Then i = M(i) + 1 : Continue While
            If T(i).IsWord(w) Then Return i
            i += 1
        End While
        Return -1
    End Function

    ' ---------------- expressions and queries ----------------

    Public Sub Rw(a As Integer, b As Integer)
        Dim limit As String = Nothing
        Dim i = a
        While i < b
            Dim k = T(i)
            Select Case k.Kind
                Case TK.Op
                    If k.Text = "(" Then
                        Dim j = Math.Min(M(i), b)
                        ' A table hint in parentheses, such as (NOLOCK), is dropped here. A WITH
                        ' (hint) form is dropped further down. In both cases no locking or
                        ' isolation change applies, while SQL Server honours these hints.
                        If j = i + 2 AndAlso T(i + 1).Kind = TK.Word AndAlso Hints.Contains(T(i + 1).Text) Then i = j + 1 : Continue While
                        Emit("(") : Rw(i + 1, j) : Emit(")")
                        i = j + 1 : Continue While
                    End If
                    Emit(If(k.Text = "!<", ">=", If(k.Text = "!>", "<=", k.Text)))
                Case TK.Str, TK.Var : EmitValue(i, a, b)
                Case TK.Num : Emit(k.Text)
                Case TK.Bin : Emit("'\x" & k.Text & "'::bytea")
                Case TK.Raw : Emit(k.Text)
                Case Else
                    Dim nx = If(i + 1 < b, T(i + 1), Nothing)
                    If nx IsNot Nothing AndAlso nx.IsOp(".") AndAlso i + 2 < b AndAlso T(i + 2).IsOp(".") Then i += 3 : Continue While
                    If nx IsNot Nothing AndAlso nx.IsOp(".") AndAlso k.Text.ToLowerInvariant() = "dbo" Then i += 2 : Continue While
                    Dim u = k.Text.ToUpperInvariant()
                    If nx IsNot Nothing AndAlso nx.IsOp(".") AndAlso i + 2 < b AndAlso (u = "SYS" OrElse u = "INFORMATION_SCHEMA") Then
                        Dim v = Catalog(u & "." & T(i + 2).Text.ToUpperInvariant())
                        If v IsNot Nothing Then Emit(v) : i += 3 : Continue While
                    End If
                    If k.Kind = TK.Word Then
                        Dim cat = Catalog(u)
                        If cat IsNot Nothing Then
                            Emit(cat)
                        ElseIf u = "SELECT" Then
                            i = RwSelect(i, b, limit) : Continue While
                        ElseIf nx IsNot Nothing AndAlso nx.IsOp("(") AndAlso (Specials.Contains(u) OrElse Renames.ContainsKey(u) OrElse R.IsUserFunction(k.Text)) Then
                            i = RwFunc(i, b) : Continue While
                        ElseIf u = "WITH" AndAlso nx IsNot Nothing AndAlso nx.IsOp("(") AndAlso i + 2 < b AndAlso T(i + 2).Kind = TK.Word AndAlso Hints.Contains(T(i + 2).Text) Then
                            i = M(i + 1) + 1 : Continue While
                        ElseIf u = "LIKE" Then
                            ' LIKE always becomes the case-insensitive ILIKE. In SQL Server, LIKE
                            ' follows the collation, so it is case-sensitive under a
                            ' case-sensitive collation.
                            Emit("ILIKE")
                        ElseIf u = "CURRENT_TIMESTAMP" Then
                            Emit("LOCALTIMESTAMP(3)")
                        ElseIf Tsql.Reserved.Contains(u) Then
                            Emit(k.Text)
                        Else
                            Emit(Ident(k))
                        End If
                    Else
                        Emit(Ident(k))
                    End If
            End Select
            i += 1
        End While
        If limit IsNot Nothing Then Emit("LIMIT " & limit)
    End Sub

    ''' <summary>A literal or variable; a blank string ('' or spaces) compared with something takes that side's
    ''' type as SQL Server converts it: 0 for int types and bit, still an error for decimal (tsql_blank).</summary>
    Sub EmitValue(i As Integer, a As Integer, b As Integer)
        Dim lit = BlankLit(T(i))
        If lit IsNot Nothing Then
            Dim s = -1, e = -1
            If i - 2 >= a AndAlso IsCmp(T(i - 1)) Then e = i - 1 : s = AtomStart(i - 2, a)
            If s < 0 AndAlso i + 2 < b AndAlso IsCmp(T(i + 1)) Then s = i + 2 : e = AtomEnd(i + 2, b)
            Dim other = If(s >= 0 AndAlso e > s, RwStr(s, e), "'")
            If Not other.StartsWith("'") AndAlso other <> "NULL" Then Emit("tsql_blank(" & other & ", " & lit & ")") : Return
        End If
        Emit(If(T(i).Kind = TK.Str, Tsql.Quote(T(i).Text), R.VarLiteral(T(i).Text)))
    End Sub

    Function BlankLit(k As Tok) As String
        Dim lit = If(k.Kind = TK.Str, Tsql.Quote(k.Text), If(k.Kind = TK.Var, R.VarLiteral(k.Text), ""))
        Return If(Regex.IsMatch(lit, "^' *'$"), lit, Nothing)
    End Function

    Shared Function IsCmp(k As Tok) As Boolean
        Return k.Kind = TK.Op AndAlso Array.IndexOf({"=", "<>", "!=", "<", ">", "<=", ">=", "!<", "!>"}, k.Text) >= 0
    End Function

    ''' <summary>Start of the operand (name, a.b, f(...), (...), value) that ends at j; -1 if none.</summary>
    Function AtomStart(j As Integer, a As Integer) As Integer
        If T(j).IsOp(")") Then
            Dim o = M(j)
            If o < a Then Return -1
            If o > a AndAlso T(o - 1).Kind = TK.Word AndAlso (Not Tsql.Reserved.Contains(T(o - 1).Text) OrElse T(o - 1).IsWord("CAST", "CONVERT", "LEFT", "RIGHT")) Then o -= 1
            Return o
        End If
        If Not (T(j).IsIdent OrElse T(j).Kind = TK.Var OrElse T(j).Kind = TK.Num OrElse T(j).Kind = TK.Str) Then Return -1
        While j - 2 >= a AndAlso T(j - 1).IsOp(".") AndAlso T(j - 2).IsIdent
            j -= 2
        End While
        Return j
    End Function

    ''' <summary>End (exclusive) of the operand that starts at s; -1 if none.</summary>
    Function AtomEnd(s As Integer, b As Integer) As Integer
        If T(s).IsOp("(") Then Return Math.Min(M(s), b - 1) + 1
        If T(s).Kind = TK.Word AndAlso s + 1 < b AndAlso T(s + 1).IsOp("(") Then Return Math.Min(M(s + 1), b - 1) + 1
        If Not (T(s).IsIdent OrElse T(s).Kind = TK.Var OrElse T(s).Kind = TK.Num OrElse T(s).Kind = TK.Str) Then Return -1
        Dim e = s + 1
        While e + 1 < b AndAlso T(e).IsOp(".") AndAlso T(e + 1).IsIdent
            e += 2
        End While
        Return e
    End Function

    ''' <summary>INSERT INTO t (cols) VALUES (...): a blank string takes its column's type, as SQL Server converts it.</summary>
    Sub BlankValues()
        Dim p = 2
        Dim tb = ObjName(p)
        If p >= T.Count OrElse Not T(p).IsOp("(") Then Return
        Dim cols = SplitCommas(p + 1, M(p))
        Dim v = M(p) + 1
        If v >= T.Count OrElse Not T(v).IsWord("VALUES") Then Return
        v += 1
        While v < T.Count AndAlso T(v).IsOp("(")
            Dim vals = SplitCommas(v + 1, M(v))
            For n = 0 To Math.Min(cols.Count, vals.Count) - 1
                Dim x = vals(n)(0)
                Dim lit = If(vals(n)(1) - x = 1, BlankLit(T(x)), Nothing)
                If lit IsNot Nothing Then T(x) = New Tok(TK.Raw, "tsql_blank((SELECT " & Ident(T(cols(n)(0))) & " FROM " & Ident(tb) & " LIMIT 0), " & lit & ")")
            Next
            v = M(v) + 1
            If v < T.Count AndAlso T(v).IsOp(",") Then v += 1
        End While
    End Sub

    Shared Function Catalog(u As String) As String
        Select Case u
            Case "SYSOBJECTS", "SYS.OBJECTS" : Return "tsql_sysobjects"
            Case "SYSCOLUMNS", "SYS.COLUMNS" : Return "tsql_syscolumns"
            Case "SYSDATABASES", "SYS.DATABASES" : Return "tsql_sysdatabases"
            Case "INFORMATION_SCHEMA.COLUMNS" : Return "tsql_is_columns"
            Case "INFORMATION_SCHEMA.TABLES" : Return "tsql_is_tables"
        End Select
        Return Nothing
    End Function

    Function RwSelect(i As Integer, b As Integer, ByRef limit As String) As Integer
        Emit("SELECT")
        Dim k = i + 1
        If k < b AndAlso T(k).IsWord("DISTINCT", "ALL") Then Emit(T(k).Text.ToUpperInvariant()) : k += 1
        If k < b AndAlso T(k).IsWord("TOP") Then
            k += 1
            If T(k).IsOp("(") Then
                limit = RwStr(k + 1, M(k)) : k = M(k) + 1
            Else
                limit = If(T(k).Kind = TK.Var, R.VarLiteral(T(k).Text), T(k).Text) : k += 1
            End If
            ' TOP n PERCENT drops the limit entirely, so every row is returned. SQL Server returns
            ' only that percentage of the rows.
            If k < b AndAlso T(k).IsWord("PERCENT") Then limit = Nothing : k += 1
            ' WITH TIES is skipped, so exactly the limit is returned. SQL Server also returns the
            ' rows that tie with the last one on the ORDER BY values.
            If k + 1 < b AndAlso T(k).IsWord("WITH") AndAlso T(k + 1).IsWord("TIES") Then k += 2
        End If
        Dim e = FindWord(k, b, "FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "FOR", "OPTION")
        If e < 0 Then e = b
        Dim first = True
        For Each it In SplitCommas(k, e)
            If Not first Then Emit(",")
            first = False
            RwItem(it(0), it(1))
        Next
        Return e
    End Function

    Sub RwItem(s As Integer, e As Integer)
        If e - s >= 3 AndAlso T(s).Kind = TK.Var AndAlso (T(s + 1).IsOp("=") OrElse T(s + 1).IsOp("+=")) Then
            Dim v = T(s).Text
            Assign.Add(v)
            Emit("CAST((" & If(T(s + 1).Text = "+=", R.VarLiteral(v) & " + (" & RwStr(s + 2, e) & ")", RwStr(s + 2, e)) & ") AS " & R.VarType(v).Pg() & ") AS __a" & Assign.Count)
            Return
        End If
        Dim aliasTok As Tok = Nothing
        Dim es = s, ee = e
        If e - s >= 3 AndAlso (T(s).Kind = TK.Str OrElse IsId(s)) AndAlso T(s + 1).IsOp("=") Then
            aliasTok = T(s) : es = s + 2
        ElseIf e - s >= 3 AndAlso T(e - 2).IsWord("AS") AndAlso (T(e - 1).Kind = TK.Str OrElse T(e - 1).Kind = TK.QIdent OrElse T(e - 1).Kind = TK.Word) Then
            aliasTok = T(e - 1) : ee = e - 2
        ElseIf e - s >= 2 AndAlso (T(e - 1).Kind = TK.Str OrElse IsId(e - 1)) AndAlso
               (T(e - 2).Kind = TK.Word OrElse T(e - 2).Kind = TK.QIdent OrElse T(e - 2).Kind = TK.Str OrElse T(e - 2).Kind = TK.Num OrElse T(e - 2).Kind = TK.Var OrElse T(e - 2).IsOp(")")) AndAlso
               Not (T(e - 2).Kind = TK.Word AndAlso Tsql.Reserved.Contains(T(e - 2).Text) AndAlso Not T(e - 2).IsWord("END")) Then
            aliasTok = T(e - 1) : ee = e - 1
        End If
        Rw(es, ee)
        If aliasTok IsNot Nothing Then
            Dim l = aliasTok.Text.ToLowerInvariant()
            Names(l) = aliasTok.Text : Aliases.Add(l)
            Emit("AS """ & l.Replace("""", """""") & """")
        ElseIf Not IsPlainColumn(s, e) Then
            nn += 1 : Emit("AS __nn" & nn)
        End If
    End Sub

    Function IsPlainColumn(s As Integer, e As Integer) As Boolean
        If e - s = 1 AndAlso T(s).IsOp("*") Then Return True
        Dim i = s
        While i < e
            If Not (IsId(i) OrElse (i = e - 1 AndAlso T(i).IsOp("*") AndAlso i > s)) Then Return False
            If i + 1 < e AndAlso Not T(i + 1).IsOp(".") Then Return False
            i += 2
        End While
        Return e > s
    End Function

    Function RwFunc(i As Integer, b As Integer) As Integer
        Dim name = T(i).Text, u = name.ToUpperInvariant()
        Dim o = i + 1, j = Math.Min(M(o), b)
        Dim args = SplitCommas(o + 1, j)
        Select Case u
            Case "CONVERT", "TRY_CONVERT"
                Dim p = args(0)(0)
                Dim ty = Tsql.ReadType(T, p)
                EmitCast(ty, RwStr(args(1)(0), args(1)(1)), If(args.Count > 2, RwStr(args(2)(0), args(2)(1)), Nothing))
            Case "CAST", "TRY_CAST"
                Dim q = o + 1, asAt = -1
                While q < j
                    If T(q).IsOp("(") Then q = M(q)
                    If T(q).IsWord("AS") Then asAt = q
                    q += 1
                End While
                Dim p = asAt + 1
                EmitCast(Tsql.ReadType(T, p), RwStr(o + 1, asAt), Nothing)
            Case "COUNT"
                If j + 1 < b AndAlso T(j + 1).IsWord("OVER") Then
                    Emit("COUNT(") : Rw(o + 1, j) : Emit(")")
                Else
                    Emit("CAST(COUNT(") : Rw(o + 1, j) : Emit(") AS integer)")
                End If
            Case "DATEPART", "DATEDIFF", "DATEADD", "DATENAME"
                Emit("tsql_" & u.ToLowerInvariant() & "(" & Tsql.Quote(T(args(0)(0)).Text.ToLowerInvariant()))
                For x = 1 To args.Count - 1
                    Emit(",") : Rw(args(x)(0), args(x)(1))
                Next
                Emit(")")
            Case "YEAR", "MONTH", "DAY"
                Emit("tsql_datepart('" & u.ToLowerInvariant() & "',") : Rw(o + 1, j) : Emit(")")
            ' GETDATE and SYSDATETIME become LOCALTIMESTAMP(3), as CURRENT_TIMESTAMP does above.
            ' In PostgreSQL that value stays at the start time of the current transaction. SQL
            ' Server returns the time of each call, and SYSDATETIME returns it with more than
            ' millisecond precision.
            Case "GETDATE", "SYSDATETIME" : Emit("LOCALTIMESTAMP(3)")
            Case "GETUTCDATE" : Emit("(now() AT TIME ZONE 'UTC')")
            Case "IIF"
                Emit("CASE WHEN") : Rw(args(0)(0), args(0)(1)) : Emit("THEN") : Rw(args(1)(0), args(1)(1))
                Emit("ELSE") : Rw(args(2)(0), args(2)(1)) : Emit("END")
            ' DB_NAME always gives the current database and ignores any database id argument. SQL
            ' Server returns the name of the database with that id.
            Case "DB_NAME" : Emit("current_database()")
            ' XACT_STATE gives only 1 or 0 here. SQL Server also returns -1 when the open
            ' transaction can no longer be committed.
            Case "XACT_STATE" : Emit(If(R.TranCount > 0, "1", "0"))
            Case Else
                If u.StartsWith("ERROR_") Then
                    Emit(R.ErrorFunc(u))
                ElseIf Renames.ContainsKey(u) Then
                    Emit(Renames(u) & "(") : Rw(o + 1, j) : Emit(")")
                Else
                    Dim vals As New List(Of String)
                    If j > o + 1 Then
                        For Each a In args : vals.Add(RwStr(a(0), a(1))) : Next
                    End If
                    Emit(R.CallFunction(name, vals))
                End If
        End Select
        Return j + 1
    End Function

    Sub EmitCast(ty As TType, expr As String, style As String)
        If ty.IsString Then
            Dim s = "tsql_tostr(" & expr & "," & If(style, "0") & ")"
            Dim n = If(ty.Explicit, ty.Len, 30)
            Emit(If(n > 0, "left(" & s & "," & n & ")", s))
        ElseIf ty.IsDate AndAlso style IsNot Nothing Then
            Emit("CAST(tsql_todate(" & expr & "," & style & ") AS " & ty.Pg() & ")")
        Else
            Emit("CAST(" & expr & " AS " & ty.Pg() & ")")
        End If
    End Sub

    ' ---------------- statements ----------------

    ''' <summary>Translates the whole statement (T) and sets Kind.</summary>
    Public Function Statement() As String
        Dim f = T(0).Up
        Select Case f
            Case "SELECT", "WITH"
                Dim sel = FindWord(0, T.Count, "SELECT")
                Dim into = If(sel >= 0, FindWord(sel, T.Count, "INTO"), -1)
                Dim frm = If(sel >= 0, FindWord(sel, T.Count, "FROM"), -1)
                If into > 0 AndAlso (frm < 0 OrElse into < frm) Then
                    Dim p = into + 1
                    Dim tgt = ObjName(p)
                    Dim pre = "CREATE " & If(tgt.Text.StartsWith("#"), "TEMP ", "") & "TABLE " & Tsql.PgName(tgt.Text) & " AS"
                    T.RemoveRange(into, p - into)
                    M = Tsql.Matches(T)
                    Kind = "DML"
                    Return pre & " " & RwStr(0, T.Count)
                End If
                Kind = "QUERY"
            Case "INSERT"
                Kind = "DML"
                If Not T(1).IsWord("INTO") Then T.Insert(1, New Tok(TK.Raw, "INTO")) : M = Tsql.Matches(T)
                BlankValues()
            Case "UPDATE", "DELETE"
                Kind = "DML"
                FromRewrite(f)
            Case "TRUNCATE"
                Kind = "DDL"
            Case "CREATE", "ALTER", "DROP"
                Kind = "DDL"
                Return Ddl()
        End Select
        Return RwStr(0, T.Count)
    End Function

    ''' <summary>UPDATE ... FROM and DELETE ... FROM with joins: the target row is matched by ctid.</summary>
    Sub FromRewrite(f As String)
        Dim p = 1
        ' UPDATE TOP and DELETE TOP are rejected as syntax errors. SQL Server accepts both and
        ' limits the number of rows changed.
        If T(p).IsWord("TOP") Then Throw New TsqlError(102, "Incorrect syntax near 'TOP'.")
        If f = "DELETE" AndAlso T(p).IsWord("FROM") Then p += 1
        Dim tStart = p
        Dim tgt = ObjName(p)
        Dim tEnd = p
        Dim setAt = -1, frm As Integer
        If f = "UPDATE" Then
            setAt = FindWord(p, T.Count, "SET")
            frm = FindWord(setAt, T.Count, "FROM")
            ' SET targets: drop table qualifiers (a.col = ...); a blank string takes the target column's type
            For Each it In SplitCommas(setAt + 1, If(frm > 0, frm, T.Count))
                If it(1) - it(0) > 3 AndAlso T(it(0) + 1).IsOp(".") AndAlso T(it(0) + 3).IsOp("=") Then
                    T(it(0)) = New Tok(TK.Raw, "") : T(it(0) + 1) = New Tok(TK.Raw, "")
                End If
                Dim lit = If(frm > 0 AndAlso it(1) - it(0) >= 3 AndAlso T(it(1) - 2).IsOp("="), BlankLit(T(it(1) - 1)), Nothing)
                If lit IsNot Nothing Then T(it(1) - 1) = New Tok(TK.Raw, "tsql_blank(__u." & Ident(T(it(1) - 3)) & ", " & lit & ")")
            Next
        Else
            frm = If(p < T.Count AndAlso T(p).IsWord("FROM"), p, -1)
            If frm < 0 AndAlso Not T(1).IsWord("FROM") Then T.Insert(1, New Tok(TK.Raw, "FROM"))
        End If
        If frm < 0 Then M = Tsql.Matches(T) : Return
        Dim wh = FindWord(frm, T.Count, "WHERE")
        Dim whEnd = T.Count
        If wh >= 0 Then
            Dim op = FindWord(wh, T.Count, "OPTION")
            If op > 0 Then whEnd = op
        End If
        ' find the real table behind the target name (an alias in FROM)
        Dim real As New List(Of Tok)
        Dim q = frm + 1, fromEnd = If(wh >= 0, wh, T.Count)
        While q < fromEnd
            If T(q).IsOp("(") Then q = M(q) + 1 : Continue While
            If T(q).IsIdent AndAlso (q = frm + 1 OrElse T(q - 1).IsWord("JOIN") OrElse T(q - 1).IsOp(",")) Then
                Dim r0 = q
                ObjName(q)
                Dim r1 = q
                If q < fromEnd AndAlso T(q).IsWord("AS") Then q += 1
                If q < fromEnd AndAlso T(q).IsIdent AndAlso String.Equals(T(q).Text, tgt.Text, StringComparison.OrdinalIgnoreCase) Then
                    real = T.GetRange(r0, r1 - r0)
                End If
                Continue While
            End If
            q += 1
        End While
        If real.Count = 0 Then real = T.GetRange(tStart, tEnd - tStart)
        Dim n As New List(Of Tok)
        Dim al = If(f = "UPDATE", "__u", "__d")
        n.Add(New Tok(TK.Raw, If(f = "UPDATE", "UPDATE", "DELETE FROM")))
        n.AddRange(real)
        n.Add(New Tok(TK.Raw, "AS " & al))
        If f = "UPDATE" Then n.AddRange(T.GetRange(setAt, frm - setAt))
        n.Add(New Tok(TK.Raw, If(f = "UPDATE", "FROM", "USING")))
        n.AddRange(T.GetRange(frm + 1, fromEnd - frm - 1))
        n.Add(New Tok(TK.Raw, "WHERE " & al & ".ctid = " & Tsql.PgName(tgt.Text) & ".ctid"))
        If wh >= 0 Then
            n.Add(New Tok(TK.Raw, "AND (")) : n.AddRange(T.GetRange(wh + 1, whEnd - wh - 1)) : n.Add(New Tok(TK.Raw, ")"))
        End If
        T = n : M = Tsql.Matches(T)
    End Sub

    ' ---------------- DDL ----------------

    Public Comments As New List(Of String)

    Function Ddl() As String
        Dim f = T(0).Up
        Dim p = 1
        Dim unique = False
        If f = "CREATE" AndAlso T(p).IsWord("UNIQUE") Then unique = True : p += 1
        If T(p).IsWord("CLUSTERED", "NONCLUSTERED") Then p += 1
        Dim what = T(p).Up : p += 1
        Select Case f & " " & what
            Case "CREATE TABLE" : Return CreateTable(p)
            Case "ALTER TABLE" : Return AlterTable(p)
            Case "CREATE INDEX"
                Dim ix = ObjName(p)
                p += 1 ' ON
                Dim tb = ObjName(p)
                Dim cols = ColList(p)
                Dim r = "CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & IndexName(tb.Text, ix.Text) & " ON " & Ident(tb) & " (" & cols & ")"
                If p < T.Count AndAlso T(p).IsWord("INCLUDE") Then p += 1 : r &= " INCLUDE (" & ColList(p, False) & ")"
                If p < T.Count AndAlso T(p).IsWord("WHERE") Then
                    Dim e = FindWord(p + 1, T.Count, "WITH", "ON")
                    r &= " WHERE " & RwStr(p + 1, If(e < 0, T.Count, e))
                End If
                Return r
            Case "DROP INDEX"
                Dim ifx = ""
                If T(p).IsWord("IF") Then ifx = "IF EXISTS " : p += 2
                Dim parts As New List(Of String)
                Dim a = T(p) : p += 1
                Dim tbName As String, ixName As String
                If p < T.Count AndAlso T(p).IsOp(".") Then
                    tbName = a.Text : ixName = T(p + 1).Text
                Else
                    ixName = a.Text : p += 1 : tbName = ObjName(p).Text
                End If
                Return "DROP INDEX " & ifx & IndexName(tbName, ixName)
            Case "DROP TABLE", "DROP VIEW"
                Return "DROP " & what & " " & RwStr(p, T.Count)
            Case "CREATE VIEW", "ALTER VIEW"
                Dim v = ObjName(p)
                Dim asAt = FindWord(p, T.Count, "AS")
                Comments.Add("COMMENT ON VIEW " & Ident(v) & " IS " & Tsql.Quote(v.Text))
                Return If(f = "ALTER", "CREATE OR REPLACE", "CREATE") & " VIEW " & Ident(v) & " AS " & RwStr(asAt + 1, T.Count)
        End Select
        Throw New TsqlError(102, "Incorrect syntax near '" & what & "'.")
    End Function

    Shared Function IndexName(tb As String, ix As String) As String
        Return Tsql.PgName(tb & "$" & ix)
    End Function

    ''' <summary>(a ASC, b DESC) as a PostgreSQL column list; p ends after the close paren.</summary>
    Function ColList(ByRef p As Integer, Optional keepOrder As Boolean = True) As String
        Dim e = M(p)
        Dim r As New List(Of String)
        For Each it In SplitCommas(p + 1, e)
            Dim s = Ident(T(it(0)))
            If keepOrder AndAlso it(1) - it(0) > 1 AndAlso T(it(0) + 1).IsWord("DESC") Then s &= " DESC"
            r.Add(s)
        Next
        p = e + 1
        Return String.Join(", ", r)
    End Function

    Function CreateTable(p As Integer) As String
        Dim name = ObjName(p)
        Dim temp = name.Text.StartsWith("#")
        Dim tb = Ident(name)
        Dim items As New List(Of String), cons As New List(Of String)
        If Not temp Then Comments.Add("COMMENT ON TABLE " & tb & " IS " & Tsql.Quote(name.Text))
        For Each it In SplitCommas(p + 1, M(p))
            If T(it(0)).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX") Then
                cons.Add(Constraint(it(0), it(1)))
            Else
                items.Add(ColumnDef(tb, it(0), it(1), cons, temp))
            End If
        Next
        items.AddRange(cons)
        Return "CREATE " & If(temp, "TEMP ", "") & "TABLE " & tb & " (" & String.Join(", ", items) & ")"
    End Function

    ''' <summary>One column definition; a constraint with its own column list moves to cons.</summary>
    Function ColumnDef(tb As String, s As Integer, e As Integer, cons As List(Of String), temp As Boolean, Optional alterType As Boolean = False) As String
        Dim col = T(s)
        Dim p = s + 1
        Dim ty = Tsql.ReadType(T, p)
        Dim r As New StringBuilder(Ident(col) & " " & ty.Pg(True))
        If Not temp Then Comments.Add("COMMENT ON COLUMN " & tb & "." & Ident(col) & " IS " & Tsql.Quote(col.Text & "|" & ty.ToString()))
        While p < e
            Dim k = T(p)
            Select Case k.Up
                Case "IDENTITY"
                    p += 1
                    Dim st = "1", inc = "1"
                    If p < e AndAlso T(p).IsOp("(") Then
                        Dim a = SplitCommas(p + 1, M(p))
                        st = RwStr(a(0)(0), a(0)(1)) : If a.Count > 1 Then inc = RwStr(a(1)(0), a(1)(1))
                        p = M(p) + 1
                    End If
                    ' IDENTITY becomes GENERATED BY DEFAULT, so an INSERT may give the column an
                    ' explicit value. SQL Server rejects such a value unless IDENTITY_INSERT is ON
                    ' for the table.
                    r.Append(" GENERATED BY DEFAULT AS IDENTITY (START WITH " & st & " INCREMENT BY " & inc & ")")
                    Continue While
                Case "NULL" : r.Append(" NULL")
                Case "NOT"
                    If p + 1 < e AndAlso T(p + 1).IsWord("NULL") Then r.Append(" NOT NULL") : p += 1
                    If p + 1 < e AndAlso T(p + 1).IsWord("FOR") Then p += 2
                Case "DEFAULT"
                    Dim q = p + 1
                    While q < e AndAlso Not T(q).IsWord("CONSTRAINT", "NOT", "NULL", "PRIMARY", "UNIQUE", "REFERENCES", "CHECK", "IDENTITY", "FOREIGN", "COLLATE")
                        If T(q).IsOp("(") Then q = M(q)
                        q += 1
                    End While
                    r.Append(" DEFAULT " & RwStr(p + 1, q))
                    p = q : Continue While
                Case "CONSTRAINT", "PRIMARY", "UNIQUE"
                    Dim q = p
                    If k.IsWord("CONSTRAINT") Then q += 2
                    Dim hasList = False
                    Dim z = q
                    While z < e AndAlso Not T(z).IsWord("NULL", "NOT", "DEFAULT", "REFERENCES", "CHECK", "CONSTRAINT", "IDENTITY") 
                        If T(z).IsOp("(") Then hasList = True : Exit While
                        z += 1
                    End While
                    If hasList AndAlso T(q).IsWord("PRIMARY", "UNIQUE") Then
                        cons.Add(Constraint(p, e)) : p = e : Continue While
                    End If
                    If k.IsWord("CONSTRAINT") Then r.Append(" CONSTRAINT " & Tsql.PgName(T(p + 1).Text)) : p += 2 : Continue While
                    r.Append(If(k.IsWord("PRIMARY"), " PRIMARY KEY", " UNIQUE"))
                    If k.IsWord("PRIMARY") Then p += 1
                Case "REFERENCES"
                    p += 1
                    Dim rt = ObjName(p)
                    r.Append(" REFERENCES " & Ident(rt))
                    If p < e AndAlso T(p).IsOp("(") Then r.Append(" (" & ColList(p, False) & ")")
                    r.Append(RefActions(p, e))
                    Continue While
                Case "CHECK"
                    r.Append(" CHECK (" & RwStr(p + 2, M(p + 1)) & ")")
                    p = M(p + 1) + 1 : Continue While
                ' A column's COLLATE clause is skipped, so the column compares and sorts by the
                ' database default. SQL Server applies the declared collation.
                Case "COLLATE" : p += 1
                Case "WITH", "ON"
                    If T(p + 1).IsOp("(") Then p = M(p + 1) Else p += 1
            End Select
            p += 1
        End While
        Return r.ToString()
    End Function

    Function RefActions(ByRef p As Integer, e As Integer) As String
        Dim r = ""
        While p + 2 < e + 1 AndAlso p < e AndAlso (T(p).IsWord("ON") AndAlso T(p + 1).IsWord("DELETE", "UPDATE") OrElse T(p).IsWord("NOT"))
            If T(p).IsWord("NOT") Then p += 3 : Continue While ' NOT FOR REPLICATION
            Dim act = T(p + 2).Up
            Dim n = 3
            If act = "NO" OrElse act = "SET" Then act &= " " & T(p + 3).Up : n = 4
            r &= " ON " & T(p + 1).Up & " " & act
            p += n
        End While
        Return r
    End Function

    ''' <summary>A table constraint (CONSTRAINT x PRIMARY KEY CLUSTERED (a ASC) WITH (...) ON [PRIMARY]).</summary>
    Function Constraint(s As Integer, e As Integer) As String
        Dim r As New StringBuilder
        Dim p = s
        While p < e
            Dim k = T(p)
            Select Case k.Up
                Case "CONSTRAINT" : r.Append("CONSTRAINT " & Tsql.PgName(T(p + 1).Text) & " ") : p += 2
                Case "PRIMARY" : r.Append("PRIMARY KEY ") : p += 2
                Case "UNIQUE" : r.Append("UNIQUE ") : p += 1
                Case "CLUSTERED", "NONCLUSTERED" : p += 1
                Case "FOREIGN"
                    p += 2
                    If T(p).IsOp("(") Then r.Append("FOREIGN KEY (" & ColList(p, False) & ") ")
                Case "REFERENCES"
                    p += 1
                    Dim rt = ObjName(p)
                    r.Append("REFERENCES " & Ident(rt))
                    If p < e AndAlso T(p).IsOp("(") Then r.Append(" (" & ColList(p, False) & ")")
                    r.Append(RefActions(p, e) & " ")
                Case "CHECK"
                    r.Append("CHECK (" & RwStr(p + 2, M(p + 1)) & ") ") : p = M(p + 1) + 1
                Case "WITH", "ON"
                    p += 1
                    If p < e AndAlso T(p).IsOp("(") Then p = M(p) + 1 Else p += 1
                Case Else
                    If k.IsOp("(") Then
                        r.Append("(" & ColList(p, False) & ") ")
                    Else
                        p += 1
                    End If
            End Select
        End While
        Return r.ToString().TrimEnd()
    End Function

    Function AlterTable(p As Integer) As String
        Dim name = ObjName(p)
        Dim tb = Ident(name)
        Dim temp = name.Text.StartsWith("#")
        If T(p).IsWord("WITH") Then p += 2
        Dim act = T(p).Up
        Dim r As New List(Of String)
        Select Case act
            Case "ADD"
                p += 1
                If T(p).IsWord("COLUMN") Then p += 1
                For Each it In SplitCommas(p, T.Count)
                    If T(it(0)).IsWord("CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK") Then
                        Dim d = FindWord(it(0), it(1), "DEFAULT")
                        Dim fo = FindWord(it(0), it(1), "FOR")
                        If d > 0 AndAlso fo > d Then
                            r.Add("ALTER COLUMN " & Ident(T(fo + 1)) & " SET DEFAULT " & RwStr(d + 1, fo))
                        Else
                            r.Add("ADD " & Constraint(it(0), it(1)))
                        End If
                    Else
                        Dim cons As New List(Of String)
                        r.Add("ADD COLUMN " & ColumnDef(tb, it(0), it(1), cons, temp))
                        For Each c In cons : r.Add("ADD " & c) : Next
                    End If
                Next
            Case "ALTER"
                p += 1
                If T(p).IsWord("COLUMN") Then p += 1
                Dim col = T(p)
                Dim q = p + 1
                Dim ty = Tsql.ReadType(T, q)
                Dim c = Ident(col)
                Dim notNull = FindWord(q, T.Count, "NOT") >= 0
                r.Add("ALTER COLUMN " & c & " TYPE " & ty.Pg(True) & " USING " & c & "::" & ty.Pg(True))
                r.Add("ALTER COLUMN " & c & If(notNull, " SET", " DROP") & " NOT NULL")
                If Not temp Then Comments.Add("COMMENT ON COLUMN " & tb & "." & c & " IS " & Tsql.Quote(col.Text & "|" & ty.ToString()))
            Case "DROP"
                p += 1
                Dim kind = "CONSTRAINT"
                If T(p).IsWord("COLUMN", "CONSTRAINT") Then kind = T(p).Up : p += 1
                Dim ifx = ""
                If T(p).IsWord("IF") Then ifx = "IF EXISTS " : p += 2
                For Each it In SplitCommas(p, T.Count)
                    r.Add("DROP " & kind & " " & ifx & Ident(T(it(0))))
                Next
            Case "CHECK", "NOCHECK"
                ' CHECK CONSTRAINT and NOCHECK CONSTRAINT become a query that changes nothing, so
                ' constraints stay enforced. In SQL Server, NOCHECK stops checking the constraint
                ' for later inserts and updates.
                Return "SELECT 1"
            Case Else
                Throw New TsqlError(102, "Incorrect syntax near '" & T(p).Text & "'.")
        End Select
        Return "ALTER TABLE " & tb & " " & String.Join(", ", r)
    End Function
End Class
