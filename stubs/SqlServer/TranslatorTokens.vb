' Stands in for Microsoft SQL Server: the T-SQL tokenizer, type names and statement parser of the stand-in
' (the engine translates the T-SQL that the program sends and runs it on PostgreSQL).

Public Enum TK
    Word    ' identifier or keyword, as written
    QIdent  ' [name] or "name", without the quotes
    Str     ' 'text' or N'text', the value
    Num
    Var     ' @name or @@name
    Op
    Bin     ' 0x... (hex digits in Text)
    Raw     ' translated text, emitted as it is
End Enum

Public Class Tok
    Public Kind As TK
    Public Text As String
    Public Sp As Boolean
    Public Pos As Integer
    Public Sub New(k As TK, t As String, Optional sp As Boolean = True, Optional pos As Integer = 0)
        Kind = k : Text = t : Me.Sp = sp : Me.Pos = pos
    End Sub
    Public Function IsWord(ParamArray w() As String) As Boolean
        If Kind <> TK.Word Then Return False
        For Each x In w
            If String.Equals(Text, x, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function
    Public Function IsOp(o As String) As Boolean
        Return Kind = TK.Op AndAlso Text = o
    End Function
    Public ReadOnly Property Up As String
        Get
            Return If(Kind = TK.Word, Text.ToUpperInvariant(), "")
        End Get
    End Property
    Public ReadOnly Property IsIdent As Boolean
        Get
            Return Kind = TK.QIdent OrElse (Kind = TK.Word AndAlso Not Tsql.Reserved.Contains(Text))
        End Get
    End Property
End Class

''' <summary>A T-SQL type as declared: base name, length (-1 = max), precision and scale.</summary>
Public Class TType
    Public Name As String = "int"
    Public Len As Integer
    Public Prec As Integer
    Public Scale As Integer
    Public Explicit As Boolean   ' a length or precision was written

    Public Shared Function Parse(s As String) As TType
        Dim t = Tsql.Tokenize(s)
        Dim p = 0
        Return Tsql.ReadType(t, p)
    End Function
    Public ReadOnly Property IsString As Boolean
        Get
            Return Name Like "*char" OrElse Name = "text" OrElse Name = "ntext" OrElse Name = "sysname" OrElse Name = "xml"
        End Get
    End Property
    Public ReadOnly Property IsDate As Boolean
        Get
            Return Name Like "*date*" OrElse Name = "time"
        End Get
    End Property
    Public ReadOnly Property IsBinary As Boolean
        Get
            Return Name = "varbinary" OrElse Name = "binary" OrElse Name = "image"
        End Get
    End Property
    ''' <summary>The PostgreSQL type; string columns of tables become citext (case-insensitive like SQL Server).</summary>
    Public Function Pg(Optional column As Boolean = False) As String
        Select Case Name
            Case "int", "integer" : Return "integer"
            Case "bigint" : Return "bigint"
            ' SQL Server's tinyint holds only 0 to 255, but smallint here also takes negative
            ' values and values up to 32767, so no range error is raised for them.
            Case "smallint", "tinyint" : Return "smallint"
            Case "bit" : Return "boolean"
            Case "decimal", "numeric", "dec"
                Return If(Prec > 0, "numeric(" & Prec & "," & Scale & ")", "numeric(18,0)")
            Case "money" : Return "numeric(19,4)"
            Case "smallmoney" : Return "numeric(10,4)"
            Case "float" : Return If(Prec > 0 AndAlso Prec <= 24, "real", "double precision")
            Case "real" : Return "real"
            ' datetime2 also becomes timestamp(3), so fractions below a millisecond are dropped,
            ' while SQL Server's datetime2 keeps seven fractional digits by default; a precision
            ' written in the declaration, as in datetime2(7), is ignored.
            Case "datetime", "datetime2" : Return "timestamp(3)"
            Case "smalldatetime" : Return "timestamp(0)"
            Case "date" : Return "date"
            Case "time" : Return "time"
            Case "datetimeoffset" : Return "timestamptz"
            Case "uniqueidentifier" : Return "uuid"
            Case "varbinary", "binary", "image", "timestamp", "rowversion" : Return "bytea"
        End Select
        If column Then Return "citext"
        If Len > 0 AndAlso Not Name Like "*text" Then Return "varchar(" & Len & ")"
        Return "text"
    End Function
    ''' <summary>The declaration as SQL Server reports it, e.g. varchar(50), decimal(18,2).</summary>
    Public Overrides Function ToString() As String
        Select Case Name
            Case "decimal", "numeric", "dec" : Return "decimal(" & If(Prec > 0, Prec, 18) & "," & Scale & ")"
            Case "float" : Return If(Prec > 0 AndAlso Prec <= 24, "real", "float")
        End Select
        If Len <> 0 AndAlso (IsString OrElse IsBinary) AndAlso Not Name Like "*text" AndAlso Name <> "image" Then Return Name & "(" & If(Len < 0, "max", CStr(Len)) & ")"
        Return Name
    End Function
End Class

Public Class Stmt
    Public Kind As String          ' SQL, IF, WHILE, BLOCK, TRY, BEGINTRAN, COMMIT, ROLLBACK, MODULE
    Public Toks As New List(Of Tok)
    Public Cond As List(Of Tok)
    Public Body As List(Of Stmt)
    Public Alt As List(Of Stmt)
    Public Text As String
    Public ReadOnly Property First As String
        Get
            Return If(Toks.Count > 0, Toks(0).Up, "")
        End Get
    End Property
End Class

Public Module Tsql
    ''' <summary>
    ''' Only part of SQL Server's reserved keywords are listed; words such as MERGE, FETCH, OPEN and
    ''' REVOKE are missing, so IsIdent accepts them as plain names where SQL Server would need them
    ''' quoted.
    ''' </summary>
    Public ReadOnly Reserved As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "ADD", "ALL", "ALTER", "AND", "ANY", "AS", "ASC", "BACKUP", "BEGIN", "BETWEEN", "BREAK", "BY", "CASE", "CHECK", "CLUSTERED",
        "COLLATE", "COLUMN", "COMMIT", "CONSTRAINT", "CONTINUE", "CONVERT", "CREATE", "CROSS", "CURRENT_TIMESTAMP", "DATABASE",
        "DECLARE", "DEFAULT", "DELETE", "DESC", "DISTINCT", "DROP", "ELSE", "END", "ESCAPE", "EXCEPT", "EXEC", "EXECUTE", "EXISTS",
        "FOREIGN", "FROM", "FULL", "FUNCTION", "GOTO", "GROUP", "HAVING", "IDENTITY", "IF", "IN", "INDEX", "INNER", "INSERT",
        "INTERSECT", "INTO", "IS", "JOIN", "KEY", "LEFT", "LIKE", "NOT", "NULL", "NONCLUSTERED", "OF", "ON", "OR", "ORDER", "OUTER",
        "OVER", "PERCENT", "PRIMARY", "PRINT", "PROC", "PROCEDURE", "RAISERROR", "REFERENCES", "RETURN", "RIGHT", "ROLLBACK",
        "SELECT", "SET", "TABLE", "THEN", "TOP", "TRAN", "TRANSACTION", "TRUNCATE", "UNION", "UNIQUE", "UPDATE", "USE", "VALUES",
        "VIEW", "WHEN", "WHERE", "WHILE", "WITH", "CAST", "FOR", "TO", "SOME", "GRANT", "USER", "CURRENT_USER",
        "SESSION_USER", "TABLESAMPLE", "AUTHORIZATION", "NOCHECK", "OPTION"}

    ''' <summary>Words that start a statement in a T-SQL batch (statements need no semicolons).</summary>
    Public ReadOnly StmtStart As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "ELSE", "WHILE", "BEGIN", "END", "RETURN", "EXEC", "EXECUTE",
        "PRINT", "RAISERROR", "THROW", "COMMIT", "ROLLBACK", "CREATE", "ALTER", "DROP", "TRUNCATE", "USE", "BACKUP", "BREAK",
        "CONTINUE", "WITH", "SAVE"}

    Public Function Tokenize(s As String) As List(Of Tok)
        Dim r As New List(Of Tok)
        Dim i = 0, n = s.Length, sp = False
        While i < n
            Dim c = s(i)
            Dim nx = If(i + 1 < n, s(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) Then
                sp = True : i += 1 : Continue While
            End If
            If c = "-"c AndAlso nx = "-"c Then
                While i < n AndAlso s(i) <> vbLf : i += 1 : End While
                sp = True : Continue While
            End If
            If c = "/"c AndAlso nx = "*"c Then
                Dim depth = 0
                Do
                    If i + 1 < n AndAlso s(i) = "/"c AndAlso s(i + 1) = "*"c Then
                        depth += 1 : i += 2
                    ElseIf i + 1 < n AndAlso s(i) = "*"c AndAlso s(i + 1) = "/"c Then
                        depth -= 1 : i += 2
                    Else
                        i += 1
                    End If
                Loop While depth > 0 AndAlso i < n
                sp = True : Continue While
            End If
            Dim start = i
            Dim t As Tok
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso nx = "'"c) Then
                If c <> "'"c Then i += 1
                i += 1
                Dim sb As New StringBuilder
                While i < n
                    If s(i) = "'"c Then
                        If i + 1 < n AndAlso s(i + 1) = "'"c Then
                            sb.Append("'"c) : i += 2 : Continue While
                        End If
                        Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                If i >= n Then Throw New TsqlError(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
                i += 1
                t = New Tok(TK.Str, sb.ToString())
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                i += 1
                Dim sb As New StringBuilder
                While i < n
                    If s(i) = close Then
                        If i + 1 < n AndAlso s(i + 1) = close Then
                            sb.Append(close) : i += 2 : Continue While
                        End If
                        Exit While
                    End If
                    sb.Append(s(i)) : i += 1
                End While
                ' A [ or " name with no closing mark just runs to the end of the text and is
                ' accepted here, where SQL Server reports an error for the batch.
                i += 1
                t = New Tok(TK.QIdent, sb.ToString())
            ElseIf c = "@"c OrElse c = "#"c OrElse c = "_"c OrElse Char.IsLetter(c) Then
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_@#$".IndexOf(s(i)) >= 0) : i += 1 : End While
                Dim w = s.Substring(start, i - start)
                t = New Tok(If(c = "@"c, TK.Var, TK.Word), w)
            ElseIf c = "0"c AndAlso (nx = "x"c OrElse nx = "X"c) Then
                i += 2
                While i < n AndAlso Uri.IsHexDigit(s(i)) : i += 1 : End While
                t = New Tok(TK.Bin, s.Substring(start + 2, i - start - 2))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(nx)) Then
                While i < n AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                If i < n AndAlso (s(i) = "e"c OrElse s(i) = "E"c) AndAlso i + 1 < n AndAlso (Char.IsDigit(s(i + 1)) OrElse ((s(i + 1) = "-"c OrElse s(i + 1) = "+"c) AndAlso i + 2 < n AndAlso Char.IsDigit(s(i + 2)))) Then
                    i += 2
                    While i < n AndAlso Char.IsDigit(s(i)) : i += 1 : End While
                End If
                t = New Tok(TK.Num, s.Substring(start, i - start))
            Else
                Dim two = If(i + 1 < n, s.Substring(i, 2), "")
                If Array.IndexOf({"<=", ">=", "<>", "!=", "!<", "!>", "+=", "-=", "*=", "/=", "%=", "&=", "|=", "^="}, two) >= 0 Then
                    i += 2 : t = New Tok(TK.Op, two)
                Else
                    i += 1 : t = New Tok(TK.Op, c.ToString())
                End If
            End If
            t.Sp = sp : t.Pos = start
            r.Add(t)
            sp = False
        End While
        Return r
    End Function

    ''' <summary>Index of the matching close paren for each open paren (and the reverse).</summary>
    Public Function Matches(t As List(Of Tok)) As Integer()
        Dim m(t.Count) As Integer
        Dim st As New Stack(Of Integer)
        For i = 0 To t.Count - 1
            m(i) = -1
            If t(i).IsOp("(") Then
                st.Push(i)
            ElseIf t(i).IsOp(")") AndAlso st.Count > 0 Then
                Dim o = st.Pop() : m(o) = i : m(i) = o
            End If
        Next
        While st.Count > 0 : m(st.Pop()) = t.Count : End While
        Return m
    End Function

    ''' <summary>Reads a type name with its (length), (precision, scale) or (max).</summary>
    Public Function ReadType(t As List(Of Tok), ByRef p As Integer) As TType
        Dim r As New TType
        If p < t.Count AndAlso (t(p).IsWord("dbo") OrElse t(p).Kind = TK.QIdent AndAlso t(p).Text.ToLower() = "dbo") AndAlso p + 1 < t.Count AndAlso t(p + 1).IsOp(".") Then p += 2
        If p >= t.Count Then Return r
        r.Name = t(p).Text.ToLowerInvariant() : p += 1
        If r.Name = "double" AndAlso p < t.Count AndAlso t(p).IsWord("precision") Then r.Name = "float" : p += 1
        If r.Name = "character" OrElse r.Name = "char" AndAlso p < t.Count AndAlso t(p).IsWord("varying") Then
            If p < t.Count AndAlso t(p).IsWord("varying") Then r.Name = "varchar" : p += 1 Else r.Name = "char"
        End If
        If r.Name = "national" Then r.Name = "nvarchar" : p += 1
        If p < t.Count AndAlso t(p).IsOp("(") Then
            p += 1 : r.Explicit = True
            If t(p).IsWord("max") Then
                r.Len = -1
            Else
                r.Len = CInt(Val(t(p).Text)) : r.Prec = r.Len
            End If
            p += 1
            If p < t.Count AndAlso t(p).IsOp(",") Then r.Scale = CInt(Val(t(p + 1).Text)) : p += 2
            If p < t.Count AndAlso t(p).IsOp(")") Then p += 1
        ElseIf r.IsString AndAlso Not r.Name Like "*text" Then
            ' A string type written with no length gets 1 wherever it is read, as SQL Server does
            ' in declarations, but SQL Server gives such a type a length of 30 in CAST and
            ' CONVERT.
            r.Len = 1
        End If
        If r.Name = "sysname" Then r.Name = "nvarchar" : r.Len = 128
        If r.IsString OrElse r.IsBinary Then r.Prec = 0
        Return r
    End Function

    Public Function Quote(s As String) As String
        Return "'" & s.Replace("'", "''") & "'"
    End Function

    ''' <summary>A SQL Server name as PostgreSQL holds it: lower case (unquoted names fold so), # kept for temp tables.</summary>
    Public Function PgName(name As String) As String
        Dim l = name.ToLowerInvariant()
        If System.Text.RegularExpressions.Regex.IsMatch(l, "^[a-z_][a-z0-9_]*$") AndAlso Not PgOnlyReserved.Contains(l) Then Return l
        Return """" & l.Replace("""", """""") & """"
    End Function

    Public ReadOnly PgOnlyReserved As New HashSet(Of String) From {
        "limit", "offset", "returning", "analyse", "analyze", "array", "do", "only", "window", "lateral", "leading", "trailing",
        "both", "placing", "symmetric", "asymmetric", "variadic", "verbose", "freeze", "ilike", "isnull", "notnull", "similar",
        "concurrently", "overlaps", "collation", "localtime", "localtimestamp", "current_role", "current_catalog", "current_schema",
        "current_date", "current_time", "fetch", "user", "end", "default", "order", "group", "table", "column", "check", "from",
        "to", "primary", "references", "select", "where", "union", "all", "and", "or", "not", "in", "is", "null", "true", "false",
        "case", "when", "then", "else", "as", "on", "desc", "asc", "distinct", "having", "into", "grant", "create", "unique",
        "foreign", "constraint", "initially", "deferrable", "some", "any", "intersect", "except", "for", "cast", "using", "natural",
        "authorization", "binary", "cross", "full", "inner", "join", "left", "outer", "right", "tablesample", "current_user", "session_user"}

    ' ---------------- statement parser ----------------

    Public Function Parse(src As String) As List(Of Stmt)
        Dim p As New StmtParser With {.T = Tokenize(src), .Src = src}
        p.M = Matches(p.T)
        Dim r As New List(Of Stmt)
        While p.P < p.T.Count
            Dim s = p.ParseStmt()
            If s IsNot Nothing Then r.Add(s)
        End While
        Return r
    End Function

    Public Class StmtParser
        Public T As List(Of Tok)
        Public M As Integer()
        Public P As Integer
        Public Src As String

        Function Peek(k As Integer) As Tok
            Return If(P + k < T.Count, T(P + k), New Tok(TK.Op, ";"))
        End Function

        Public Function ParseStmt() As Stmt
            While P < T.Count AndAlso T(P).IsOp(";") : P += 1 : End While
            If P >= T.Count Then Return Nothing
            Dim cur = T(P)
            Select Case cur.Up
                Case "BEGIN"
                    Dim nx = Peek(1)
                    If nx.IsWord("TRY") Then
                        P += 2
                        Dim s As New Stmt With {.Kind = "TRY", .Body = UntilEnd("TRY")}
                        If Peek(0).IsWord("BEGIN") AndAlso Peek(1).IsWord("CATCH") Then
                            P += 2 : s.Alt = UntilEnd("CATCH")
                        Else
                            s.Alt = New List(Of Stmt)
                        End If
                        Return s
                    ElseIf nx.IsWord("TRAN", "TRANSACTION") Then
                        P += 2
                        If Peek(0).Kind = TK.Word AndAlso Not StmtStart.Contains(Peek(0).Text) Then P += 1
                        Return New Stmt With {.Kind = "BEGINTRAN"}
                    Else
                        P += 1
                        Return New Stmt With {.Kind = "BLOCK", .Body = UntilEnd(Nothing)}
                    End If
                Case "IF", "WHILE"
                    P += 1
                    Dim s As New Stmt With {.Kind = cur.Up, .Cond = ReadUntilStmt(True)}
                    s.Body = New List(Of Stmt) From {ParseStmt()}
                    If cur.Up = "IF" AndAlso Peek(0).IsWord("ELSE") Then
                        P += 1 : s.Alt = New List(Of Stmt) From {ParseStmt()}
                    End If
                    Return s
                Case "COMMIT", "ROLLBACK"
                    P += 1
                    If Peek(0).IsWord("TRAN", "TRANSACTION", "WORK") Then P += 1
                    If Peek(0).Kind = TK.Word AndAlso Not StmtStart.Contains(Peek(0).Text) OrElse Peek(0).Kind = TK.Var Then P += 1
                    Return New Stmt With {.Kind = cur.Up}
                Case "CREATE", "ALTER"
                    Dim k = 1
                    If Peek(1).IsWord("OR") Then k = 3
                    If Peek(k).IsWord("PROC", "PROCEDURE", "FUNCTION", "VIEW", "TRIGGER") Then
                        Dim s As New Stmt With {.Kind = "MODULE", .Text = Src.Substring(cur.Pos)}
                        While P < T.Count : s.Toks.Add(T(P)) : P += 1 : End While
                        Return s
                    End If
            End Select
            Dim st As New Stmt With {.Kind = "SQL"}
            If cur.IsOp("(") Then
                Dim j = Math.Min(M(P), T.Count - 1)
                While P <= j : st.Toks.Add(T(P)) : P += 1 : End While
                st.Toks.AddRange(ReadUntilStmt(False, "SELECT"))
                Return st
            End If
            st.Toks.Add(cur) : P += 1
            st.Toks.AddRange(ReadUntilStmt(False, cur.Up))
            Return st
        End Function

        Function UntilEnd(kind As String) As List(Of Stmt)
            Dim r As New List(Of Stmt)
            While P < T.Count
                While P < T.Count AndAlso T(P).IsOp(";") : P += 1 : End While
                If P >= T.Count Then Exit While
                If T(P).IsWord("END") AndAlso (kind Is Nothing OrElse Peek(1).IsWord(kind)) Then
                    P += If(kind Is Nothing, 1, 2)
                    Return r
                End If
                Dim s = ParseStmt()
                If s IsNot Nothing Then r.Add(s)
            End While
            Return r
        End Function

        ''' <summary>Tokens up to the next statement start at paren depth 0 (outside CASE ... END).</summary>
        Function ReadUntilStmt(isCond As Boolean, Optional first As String = "") As List(Of Tok)
            Dim r As New List(Of Tok)
            Dim caseDepth = 0, seenSet = False, seenBody = False
            While P < T.Count
                Dim cur = T(P)
                If cur.IsOp("(") Then
                    Dim j = Math.Min(M(P), T.Count - 1)
                    For q = P To j : r.Add(T(q)) : Next
                    P = j + 1 : Continue While
                End If
                If cur.IsOp(";") Then Exit While
                If cur.Kind = TK.Word Then
                    Dim u = cur.Up
                    Dim prev = If(r.Count > 0, r(r.Count - 1), Nothing)
                    If u = "VALUES" AndAlso first = "INSERT" Then seenBody = True
                    If u = "CASE" Then
                        caseDepth += 1
                    ElseIf u = "END" AndAlso caseDepth > 0 Then
                        caseDepth -= 1 : r.Add(cur) : P += 1 : Continue While
                    ElseIf u = "ELSE" AndAlso caseDepth > 0 Then
                        ' part of CASE
                    ElseIf StmtStart.Contains(u) Then
                        Dim cont = False
                        Select Case u
                            Case "SELECT"
                                If prev IsNot Nothing AndAlso prev.IsWord("UNION", "ALL", "EXCEPT", "INTERSECT", "FOR") Then cont = True
                                If (first = "INSERT" OrElse first = "WITH") AndAlso Not seenBody Then cont = True : seenBody = True
                            Case "SET"
                                If first = "UPDATE" AndAlso Not seenSet Then cont = True : seenSet = True
                            Case "DELETE", "UPDATE"
                                If prev IsNot Nothing AndAlso prev.IsWord("ON") Then cont = True
                            Case "ALTER", "DROP"
                                If first = "ALTER" AndAlso Peek(1).IsWord("COLUMN", "CONSTRAINT") Then cont = True
                            Case "WITH"
                                cont = True
                            Case "IF"
                                If prev IsNot Nothing AndAlso prev.IsWord("DATABASE", "TABLE", "VIEW", "INDEX", "PROCEDURE", "PROC", "FUNCTION", "COLUMN", "CONSTRAINT") Then cont = True
                            Case "EXEC", "EXECUTE"
                                If first = "INSERT" Then cont = True
                        End Select
                        If first = "DECLARE" AndAlso u = "SELECT" AndAlso prev IsNot Nothing AndAlso prev.IsWord("FOR") Then cont = True
                        If Not cont Then Exit While
                    End If
                End If
                r.Add(cur) : P += 1
            End While
            Return r
        End Function
    End Class
End Module

''' <summary>An error as SQL Server reports it.</summary>
Public Class TsqlError
    Inherits Exception
    Public Number As Integer
    Public Severity As Byte = 16
    Public State As Byte = 1
    Public Sub New(number As Integer, message As String, Optional severity As Byte = 16, Optional state As Byte = 1)
        MyBase.New(message)
        Me.Number = number : Me.Severity = severity : Me.State = state
    End Sub
    ''' <summary>Errors after which SQL Server goes on with the next statement of the batch.</summary>
    Public ReadOnly Property StatementOnly As Boolean
        Get
            Return Array.IndexOf({208, 207, 102, 105, 195, 245, 241, 8114, 8115, 8180, 4060, 911, 206, 402, 209, 8120}, Number) < 0
        End Get
    End Property
End Class
