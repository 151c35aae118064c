' Stands in for Microsoft SQL Server: the PostgreSQL side of the stand-in. Each database gets the T-SQL
' functions, operators and catalogue views (sysobjects, syscolumns, INFORMATION_SCHEMA) the program uses;
' the DDL's name case and T-SQL types are kept as comments on tables and columns ("Name|varchar(50)").

Imports Npgsql

''' <summary>
''' Maps SQL Server use onto a local PostgreSQL server. Connect opens an unpooled connection to the
''' mapped database and installs the SupportSql objects when their version differs; it drops cached
''' state when the database's oid has changed. Meta caches, per database, the column names and types
''' kept in table and column comments. ReadResult then uses them to give SQL Server type names to a
''' reader's columns and values, and MapError rewrites PostgreSQL errors as SQL Server error numbers
''' and messages.
''' </summary>
Public Class ColMeta
    Public Name As String
    Public Type As TType
    Public NotNull As Boolean
End Class

Public Class DbMeta
    Public Cols As New Dictionary(Of Long, ColMeta)
    Public Names As New Dictionary(Of String, String)
    Public Funcs As New Dictionary(Of String, String)
End Class

Public Module EngineSupport
    Const Version As Integer = 6
    ReadOnly Installed As New HashSet(Of String)
    ReadOnly Metas As New Dictionary(Of String, DbMeta)
    ReadOnly Oids As New Dictionary(Of String, Long)

    ''' <summary>
    ''' Unlike SQL Server, where master and tempdb are separate databases, both names and an empty
    ''' name lead to the one postgres database here, so an object made in either is seen from both.
    ''' </summary>
    Public Function PgDb(name As String) As String
        Dim n = If(name, "").Trim().Trim("["c, "]"c).ToLowerInvariant()
        Return If(n = "" OrElse n = "master" OrElse n = "tempdb", "postgres", n)
    End Function

    Public ReadOnly Property Port As String
        Get
            Return If(Environment.GetEnvironmentVariable("PGPORT"), "5433")
        End Get
    End Property

    Public Function Connect(pgDbName As String) As NpgsqlConnection
        Dim tz = TimeZoneInfo.Local.Id
        Dim c As New NpgsqlConnection("Host=127.0.0.1;Port=" & Port & ";Username=postgres;Database=" & pgDbName &
                                      ";Pooling=false;Include Error Detail=true;Command Timeout=0" & If(tz.Contains("/") OrElse tz = "UTC", ";Timezone=" & tz, ""))
        c.Open()
        Using cmd As New NpgsqlCommand("SET DateStyle = 'ISO, MDY'; SELECT oid::bigint FROM pg_database WHERE datname = current_database()", c)
            ' a database made anew (by another process) must not use what was cached for the old one
            Dim oid = CLng(cmd.ExecuteScalar())
            SyncLock Oids
                Dim known As Long
                If Oids.TryGetValue(pgDbName, known) AndAlso known <> oid Then Forget(pgDbName) : c.ReloadTypes()
                Oids(pgDbName) = oid
            End SyncLock
        End Using
        EnsureSupport(c, pgDbName)
        Return c
    End Function

    Sub EnsureSupport(c As NpgsqlConnection, db As String)
        SyncLock Installed
            If Installed.Contains(db) Then Return
            Dim v = 0
            Using cmd As New NpgsqlCommand("SELECT CASE WHEN to_regprocedure('tsql_version()') IS NULL THEN 0 ELSE 1 END", c)
                If CInt(cmd.ExecuteScalar()) = 1 Then
                    cmd.CommandText = "SELECT tsql_version()" : v = CInt(cmd.ExecuteScalar())
                End If
                If v <> Version Then
                    cmd.CommandText = SupportSql.Replace("@VERSION", CStr(Version)) : cmd.ExecuteNonQuery()
                    c.ReloadTypes()
                End If
            End Using
            Installed.Add(db)
        End SyncLock
    End Sub

    Public Sub Forget(db As String)
        SyncLock Installed : Installed.Remove(db) : End SyncLock
        Invalidate(db)
    End Sub

    Public Sub Invalidate(db As String)
        SyncLock Metas : Metas.Remove(db) : End SyncLock
    End Sub

    Public Function Meta(c As NpgsqlConnection, db As String) As DbMeta
        SyncLock Metas
            Dim m As DbMeta = Nothing
            If Metas.TryGetValue(db, m) Then Return m
        End SyncLock
        Dim r As New DbMeta
        Using cmd As New NpgsqlCommand("SELECT c.oid::bigint, a.attnum, a.attname::text, col_description(c.oid, a.attnum), a.attnotnull, obj_description(c.oid, 'pg_class'), c.relname::text " &
                "FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace JOIN pg_attribute a ON a.attrelid = c.oid " &
                "WHERE n.nspname = 'public' AND c.relkind IN ('r','v') AND a.attnum > 0 AND NOT a.attisdropped", c)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    Dim cm As New ColMeta With {.Name = rd.GetString(2), .NotNull = rd.GetBoolean(4)}
                    If Not rd.IsDBNull(3) Then
                        Dim parts = rd.GetString(3).Split("|"c)
                        cm.Name = parts(0)
                        If parts.Length > 1 Then cm.Type = TType.Parse(parts(1))
                    End If
                    r.Cols(rd.GetInt64(0) * 10000 + rd.GetInt16(1)) = cm
                    r.Names(cm.Name.ToLowerInvariant()) = cm.Name
                    If Not rd.IsDBNull(5) Then r.Names(rd.GetString(6)) = rd.GetString(5)
                End While
            End Using
            cmd.CommandText = "SELECT name::text, definition FROM tsql_modules WHERE type = 'FN'"
            Using rd = cmd.ExecuteReader()
                While rd.Read() : r.Funcs(rd.GetString(0).ToLowerInvariant()) = rd.GetString(1) : End While
            End Using
        End Using
        SyncLock Metas : Metas(db) = r : End SyncLock
        Return r
    End Function

    ' ---------------- results ----------------

    Public Function ReadResult(rd As NpgsqlDataReader, xl As Xlat, meta As DbMeta) As BatchResult
        Dim res As New BatchResult With {.Columns = New List(Of ResultColumn), .Rows = New List(Of Object())}
        Dim schema = rd.GetColumnSchema()
        Dim computed As New List(Of Boolean)
        For i = 0 To rd.FieldCount - 1
            Dim pgName = rd.GetName(i)
            Dim cm As ColMeta = Nothing
            If schema(i).TableOID <> 0 AndAlso schema(i).ColumnAttributeNumber.HasValue Then meta.Cols.TryGetValue(CLng(schema(i).TableOID) * 10000 + schema(i).ColumnAttributeNumber.Value, cm)
            Dim name As String
            If pgName.StartsWith("__nn") Then
                name = ""
            ElseIf xl IsNot Nothing AndAlso xl.Aliases.Contains(pgName) Then
                name = xl.Names(pgName)
            ElseIf cm IsNot Nothing Then
                name = cm.Name
            ElseIf xl IsNot Nothing AndAlso xl.Names.ContainsKey(pgName) Then
                name = xl.Names(pgName)
            ElseIf meta.Names.ContainsKey(pgName) Then
                name = meta.Names(pgName)
            Else
                name = pgName
            End If
            Dim col As ResultColumn
            If cm IsNot Nothing AndAlso cm.Type IsNot Nothing Then
                col = FromTType(cm.Type)
                col.Nullable = Not cm.NotNull
            Else
                col = FromPg(rd.GetPostgresType(i).InternalName, schema(i).NumericPrecision, schema(i).NumericScale)
            End If
            computed.Add(cm Is Nothing OrElse cm.Type Is Nothing)
            col.Name = name
            res.Columns.Add(col)
        Next
        While rd.Read()
            Dim row(rd.FieldCount - 1) As Object
            For i = 0 To rd.FieldCount - 1
                row(i) = ToNet(rd.GetValue(i), res.Columns(i))
            Next
            res.Rows.Add(row)
        End While
        ' sizes that only the values tell: scale of computed decimals, length of strings
        For i = 0 To res.Columns.Count - 1
            Dim c = res.Columns(i)
            ' Unlike SQL Server, which fixes a result's decimal scale from the expression types,
            ' an unsized computed decimal here takes the largest scale among the returned values,
            ' at most 6. Values 1.5 and 2.125 give scale 3, and an empty result gives scale 0.
            If c.TypeName = "decimal" AndAlso computed(i) AndAlso c.Scale = 0 AndAlso c.Precision = 38 Then
                Dim sc = 0
                For Each r In res.Rows
                    If TypeOf r(i) Is Decimal Then sc = Math.Max(sc, (Decimal.GetBits(CDec(r(i)))(3) >> 16) And &HFF)
                Next
                c.Scale = CByte(Math.Min(sc, 6))
            ElseIf c.TypeName Like "*char" OrElse c.TypeName = "varbinary" Then
                ' String and binary lengths are likewise read off the data, unlike SQL Server. A
                ' computed nvarchar (MaxLength 0) whose longest value has 5000 characters exceeds
                ' the 4000 limit and reports -1. An empty result reports 4000 for nvarchar and
                ' 8000 for varchar or varbinary. A declared length that some value exceeds also
                ' becomes -1.
                Dim mx = 0
                For Each r In res.Rows
                    If TypeOf r(i) Is String Then mx = Math.Max(mx, CStr(r(i)).Length)
                    If TypeOf r(i) Is Byte() Then mx = Math.Max(mx, CType(r(i), Byte()).Length)
                Next
                Dim limit = If(c.TypeName.StartsWith("n"), 4000, 8000)
                If c.MaxLength = 0 Then c.MaxLength = If(mx > limit, -1, If(c.TypeName = "varbinary", 8000, limit))
                If c.MaxLength > 0 AndAlso (mx > c.MaxLength OrElse c.MaxLength > limit) Then c.MaxLength = -1
            End If
        Next
        ' decimals carry the column's scale (as SQL Server sends them)
        For i = 0 To res.Columns.Count - 1
            Dim c = res.Columns(i)
            If c.TypeName <> "decimal" AndAlso c.TypeName <> "money" Then Continue For
            Dim zero = New Decimal(0, 0, 0, False, c.Scale)
            For Each r In res.Rows
                If TypeOf r(i) Is Decimal Then r(i) = Math.Round(CDec(r(i)), c.Scale, MidpointRounding.AwayFromZero) + zero
            Next
        Next
        res.RowCount = res.Rows.Count
        Return res
    End Function

    Function FromTType(t As TType) As ResultColumn
        Dim c As New ResultColumn With {.Nullable = True}
        Select Case t.Name
            Case "int", "integer" : c.TypeName = "int"
            Case "bigint", "smallint", "tinyint", "bit", "float", "real", "datetime", "smalldatetime", "date", "uniqueidentifier", "image", "text", "ntext", "money"
                c.TypeName = t.Name
            ' A declared datetime2 is reported as datetime, and smallmoney as money with precision
            ' 19 and scale 4. SQL Server reports datetime2, and smallmoney with precision 10.
            Case "datetime2" : c.TypeName = "datetime"
            Case "smallmoney" : c.TypeName = "money"
            Case "decimal", "numeric", "dec" : c.TypeName = "decimal" : c.Precision = CByte(If(t.Prec > 0, t.Prec, 18)) : c.Scale = CByte(t.Scale)
            Case "char", "varchar", "nchar", "nvarchar" : c.TypeName = t.Name : c.MaxLength = t.Len
            Case "varbinary", "binary" : c.TypeName = "varbinary" : c.MaxLength = t.Len
            ' Any other declared type, such as time, is reported as nvarchar and its values come
            ' back as strings, unlike SQL Server.
            Case Else : c.TypeName = "nvarchar"
        End Select
        If c.TypeName = "money" Then c.Precision = 19 : c.Scale = 4
        If c.TypeName = "text" OrElse c.TypeName = "ntext" OrElse c.TypeName = "image" Then c.MaxLength = -1
        If c.TypeName = "float" AndAlso t.Prec > 0 AndAlso t.Prec <= 24 Then c.TypeName = "real"
        Return c
    End Function

    Function FromPg(pg As String, prec As Integer?, scale As Integer?) As ResultColumn
        Dim c As New ResultColumn With {.Nullable = True}
        Select Case pg
            Case "int4", "oid" : c.TypeName = "int"
            Case "int8" : c.TypeName = "bigint"
            Case "int2" : c.TypeName = "smallint"
            Case "bool" : c.TypeName = "bit"
            Case "float8" : c.TypeName = "float"
            Case "float4" : c.TypeName = "real"
            Case "numeric"
                c.TypeName = "decimal"
                If prec.HasValue AndAlso prec.Value > 0 Then c.Precision = CByte(prec.Value) : c.Scale = CByte(scale.GetValueOrDefault()) Else c.Precision = 38
            Case "timestamp", "timestamptz" : c.TypeName = "datetime"
            Case "date" : c.TypeName = "date"
            Case "bytea" : c.TypeName = "varbinary"
            Case "uuid" : c.TypeName = "uniqueidentifier"
            Case Else : c.TypeName = "nvarchar"
        End Select
        Return c
    End Function

    Function ToNet(v As Object, c As ResultColumn) As Object
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
        Select Case c.TypeName
            Case "int" : Return Convert.ToInt32(v)
            Case "bigint" : Return Convert.ToInt64(v)
            Case "smallint" : Return Convert.ToInt16(v)
            Case "tinyint" : Return Convert.ToByte(v)
            Case "bit" : Return Convert.ToBoolean(v)
            Case "decimal", "money" : Return Convert.ToDecimal(v)
            Case "float" : Return Convert.ToDouble(v)
            Case "real" : Return Convert.ToSingle(v)
            Case "datetime", "smalldatetime", "date"
                If TypeOf v Is DateTime AndAlso CDate(v).Kind = DateTimeKind.Utc Then Return CDate(v).ToLocalTime()
                If TypeOf v Is DateOnly Then Return CType(v, DateOnly).ToDateTime(TimeOnly.MinValue)
                Return Convert.ToDateTime(v)
            Case "varbinary", "image" : Return v
            Case "uniqueidentifier" : Return If(TypeOf v Is Guid, v, Guid.Parse(v.ToString()))
        End Select
        Dim s As String
        If TypeOf v Is TimeSpan Then
            ' A PostgreSQL time arrives as a TimeSpan and becomes an hh:mm:ss string that drops
            ' fractions of a second, where SQL Server hands back the time value itself.
            s = CType(v, TimeSpan).ToString("hh\:mm\:ss")
        ElseIf TypeOf v Is DateTime Then
            s = CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture)
        Else
            s = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
        End If
        If (c.TypeName = "char" OrElse c.TypeName = "nchar") AndAlso c.MaxLength > 0 Then s = s.PadRight(c.MaxLength)
        Return s
    End Function

    ' ---------------- errors ----------------

    Public Function MapError(e As PostgresException, verb As String, names As Dictionary(Of String, String), meta As DbMeta, db As String) As TsqlError
        Dim nm = Function(x As String) As String
                     If x Is Nothing Then Return ""
                     Dim l = x.ToLowerInvariant()
                     If names IsNot Nothing AndAlso names.ContainsKey(l) Then Return names(l)
                     If meta IsNot Nothing AndAlso meta.Names.ContainsKey(l) Then Return meta.Names(l)
                     Return x
                 End Function
        Dim q = Function(s As String) As String
                    Dim m = Text.RegularExpressions.Regex.Match(If(s, ""), """([^""]*)""")
                    Return If(m.Success, m.Groups(1).Value, "")
                End Function
        Dim detail = If(e.Detail, "")
        Dim keyM = Text.RegularExpressions.Regex.Match(detail, "Key \((.*?)\)=\((.*)\)")
        Dim keyCol = If(keyM.Success, keyM.Groups(1).Value, ""), keyVal = If(keyM.Success, keyM.Groups(2).Value, "")
        Dim tbl = nm(e.TableName)
        Dim v = If(verb, "INSERT").ToUpperInvariant()
        Dim msg = e.MessageText
        Select Case e.SqlState
            Case "23505"
                Dim cn = If(e.ConstraintName, "")
                If cn.Contains("$") Then
                    Return New TsqlError(2601, $"Cannot insert duplicate key row in object 'dbo.{tbl}' with unique index '{cn.Substring(cn.IndexOf("$"c) + 1)}'. The duplicate key value is ({keyVal}).", 14)
                End If
                Dim pk = cn.StartsWith("pk") OrElse cn.EndsWith("_pkey")
                Return New TsqlError(2627, $"Violation of {If(pk, "PRIMARY", "UNIQUE")} KEY constraint '{cn}'. Cannot insert duplicate key in object 'dbo.{tbl}'. The duplicate key value is ({keyVal}).", 14)
            Case "23503"
                Dim other = Text.RegularExpressions.Regex.Match(detail, "table ""([^""]*)""")
                Dim ot = nm(If(other.Success, other.Groups(1).Value, e.TableName))
                If detail.Contains("still referenced") Then
                    Return New TsqlError(547, $"The {If(v = "INSERT", "DELETE", v)} statement conflicted with the REFERENCE constraint ""{e.ConstraintName}"". The conflict occurred in database ""{db}"", table ""dbo.{ot}"", column '{nm(keyCol)}'.")
                End If
                Return New TsqlError(547, $"The {v} statement conflicted with the FOREIGN KEY constraint ""{e.ConstraintName}"". The conflict occurred in database ""{db}"", table ""dbo.{ot}"", column '{nm(keyCol)}'.")
            Case "23502"
                Return New TsqlError(515, $"Cannot insert the value NULL into column '{nm(e.ColumnName)}', table '{db}.dbo.{tbl}'; column does not allow nulls. {If(v = "UPDATE", "UPDATE", "INSERT")} fails.")
            Case "23514"
                Return New TsqlError(547, $"The {v} statement conflicted with the CHECK constraint ""{e.ConstraintName}"". The conflict occurred in database ""{db}"", table ""dbo.{tbl}"".")
            Case "22001" : Return New TsqlError(8152, "String or binary data would be truncated.")
            Case "22P02"
                Dim ty = Text.RegularExpressions.Regex.Match(msg, "type (\w+( \w+)?)")
                Dim t = If(ty.Success, ty.Groups(1).Value, "")
                Dim val = Text.RegularExpressions.Regex.Match(msg, ": ""(.*)""$")
                Dim sv = If(val.Success, val.Groups(1).Value, "")
                If t.StartsWith("numeric") Then Return New TsqlError(8114, "Error converting data type varchar to numeric.")
                If t.StartsWith("uuid") Then Return New TsqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.")
                If t.StartsWith("timestamp") OrElse t.StartsWith("date") OrElse t.StartsWith("time") Then Return New TsqlError(241, "Conversion failed when converting date and/or time from character string.")
                ' Only integer, bigint, smallint and boolean targets are renamed here. Any other
                ' type passes into the message as PostgreSQL spells it, such as 'double
                ' precision', where SQL Server would name float.
                Dim tn = If(t.StartsWith("integer"), "int", If(t.StartsWith("bigint"), "bigint", If(t.StartsWith("smallint"), "smallint", If(t.StartsWith("boolean"), "bit", t))))
                Return New TsqlError(245, $"Conversion failed when converting the varchar value '{sv}' to data type {tn}.")
            Case "22007", "22008", "22009"
                Return New TsqlError(241, "Conversion failed when converting date and/or time from character string.")
            ' The type in this message is only ever numeric or int, whereas SQL Server names the
            ' actual target type, such as bigint or smallint.
            Case "22003" : Return New TsqlError(8115, "Arithmetic overflow error converting expression to data type " & If(msg.Contains("numeric"), "numeric", "int") & ".")
            Case "22012" : Return New TsqlError(8134, "Divide by zero error encountered.")
            Case "42P01"
                Dim o = q(msg)
                Return New TsqlError(208, $"Invalid object name '{nm(o)}'.")
            Case "42703"
                Dim o = q(msg)
                If o = "" Then
                    Dim cm = Text.RegularExpressions.Regex.Match(msg, "column (\S+) does not exist")
                    o = If(cm.Success, cm.Groups(1).Value, "")
                End If
                If o.Contains(".") Then o = o.Substring(o.LastIndexOf("."c) + 1)
                Return New TsqlError(207, $"Invalid column name '{nm(o)}'.")
            Case "42883"
                Dim f = Text.RegularExpressions.Regex.Match(msg, "function (\w+)\(")
                If f.Success Then Return New TsqlError(195, $"'{nm(f.Groups(1).Value)}' is not a recognized built-in function name.")
                Return New TsqlError(402, "The data types are incompatible: " & msg)
            ' The text after 'Incorrect syntax: ' is PostgreSQL's own wording, not SQL Server's
            ' form, which quotes the token near the error.
            Case "42601" : Return New TsqlError(102, "Incorrect syntax: " & msg, 15)
            Case "42P07", "42710" : Return New TsqlError(2714, $"There is already an object named '{nm(q(msg))}' in the database.")
            Case "42701" : Return New TsqlError(2705, $"Column names in each table must be unique. Column name '{nm(q(msg))}' in table '{tbl}' is specified more than once.")
            Case "42704"
                If msg.StartsWith("constraint") Then Return New TsqlError(3728, $"'{q(msg)}' is not a constraint.")
                Return New TsqlError(3701, $"Cannot drop the index '{q(msg).Replace("$", ".")}', because it does not exist or you do not have permission.", 11)
            Case "42P04" : Return New TsqlError(1801, $"Database '{q(msg)}' already exists. Choose a different database name.")
            Case "3D000" : Return New TsqlError(911, $"Database '{q(msg)}' does not exist. Make sure that the name is entered correctly.")
            Case "55006" : Return New TsqlError(3702, $"Cannot drop database ""{q(msg)}"" because it is currently in use.")
            Case "42702" : Return New TsqlError(209, $"Ambiguous column name '{nm(q(msg))}'.")
            Case "42803" : Return New TsqlError(8120, $"Column '{nm(q(msg))}' is invalid in the select list because it is not contained in either an aggregate function or the GROUP BY clause.")
            Case "42804", "42846" : Return New TsqlError(206, "Operand type clash: " & msg)
            Case "2BP01" : Return New TsqlError(3726, "Could not drop object because it is referenced by a FOREIGN KEY constraint. " & msg)
        End Select
        ' Any SQLSTATE not matched above ends here as number 8180 with PostgreSQL's message text,
        ' so neither the number nor the text matches what SQL Server would raise for that error.
        Return New TsqlError(8180, msg)
    End Function

    ' ---------------- the objects each database gets ----------------

    Const SupportSql As String = "
CREATE EXTENSION IF NOT EXISTS citext;
CREATE TABLE IF NOT EXISTS tsql_modules (id serial PRIMARY KEY, name citext NOT NULL UNIQUE, type text NOT NULL, definition text NOT NULL, created timestamp(3) NOT NULL DEFAULT localtimestamp(3));
CREATE OR REPLACE FUNCTION tsql_version() RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT @VERSION';
-- + joins strings; datetime + string adds the time (or date) the string names; datetime + n adds days
DO $$ BEGIN CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
CREATE OR REPLACE FUNCTION tsql_addtime(timestamp, text) RETURNS timestamp LANGUAGE sql STABLE AS $$
  SELECT CASE WHEN $1 IS NULL OR $2 IS NULL THEN NULL WHEN btrim($2) = '' THEN $1
    WHEN $2 ~ '^\s*\d{1,2}:\d' THEN $1 + ($2::time - time '00:00')
    ELSE $1 + ($2::timestamp - timestamp '1900-01-01') END $$;
CREATE OR REPLACE FUNCTION tsql_addtime(date, text) RETURNS timestamp LANGUAGE sql STABLE AS 'SELECT tsql_addtime($1::timestamp, $2)';
CREATE OR REPLACE FUNCTION tsql_adddays(timestamp, integer) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 + $2 * interval ''1 day''';
CREATE OR REPLACE FUNCTION tsql_subdays(timestamp, integer) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 - $2 * interval ''1 day''';
DO $$ BEGIN CREATE OPERATOR + (LEFTARG = timestamp, RIGHTARG = text, FUNCTION = tsql_addtime); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR + (LEFTARG = date, RIGHTARG = text, FUNCTION = tsql_addtime); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR + (LEFTARG = timestamp, RIGHTARG = integer, FUNCTION = tsql_adddays); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR - (LEFTARG = timestamp, RIGHTARG = integer, FUNCTION = tsql_subdays); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
-- a blank string compared with or put into a column of another type: 0 for int types and bit, as SQL Server converts
-- it; any other type converts it as before (decimal: error)
CREATE OR REPLACE FUNCTION tsql_blank(v anyelement, s text) RETURNS anyelement LANGUAGE plpgsql IMMUTABLE AS $$
BEGIN RETURN CASE WHEN pg_typeof(v) IN ('integer'::regtype, 'bigint'::regtype, 'smallint'::regtype, 'boolean'::regtype) THEN '0' ELSE s END; END $$;
-- a string compared with an int converts to int (int ranks higher in SQL Server); '' is 0, other non-numbers fail
CREATE OR REPLACE FUNCTION tsql_int(text) RETURNS integer LANGUAGE sql IMMUTABLE STRICT AS $$SELECT CASE WHEN btrim($1, ' ') = '' THEN 0 ELSE $1::integer END$$;
DO $$ DECLARE o text; n text; BEGIN
  FOREACH o IN ARRAY ARRAY['=', '<>', '<', '>', '<=', '>='] LOOP
    n := CASE o WHEN '=' THEN 'eq' WHEN '<>' THEN 'ne' WHEN '<' THEN 'lt' WHEN '>' THEN 'gt' WHEN '<=' THEN 'le' ELSE 'ge' END;
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql_ti%s(text, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT tsql_int($1) %s $2''', n, o);
    EXECUTE format('CREATE OR REPLACE FUNCTION tsql_it%s(integer, text) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS ''SELECT $1 %s tsql_int($2)''', n, o);
    BEGIN EXECUTE format('CREATE OPERATOR %s (LEFTARG = text, RIGHTARG = integer, FUNCTION = tsql_ti%s)', o, n); EXCEPTION WHEN duplicate_function THEN NULL; END;
    BEGIN EXECUTE format('CREATE OPERATOR %s (LEFTARG = integer, RIGHTARG = text, FUNCTION = tsql_it%s)', o, n); EXCEPTION WHEN duplicate_function THEN NULL; END;
  END LOOP;
END $$;
-- bit: compared with 0 and 1, and set from 0 and 1
CREATE OR REPLACE FUNCTION tsql_booleq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 = ($2 <> 0)';
CREATE OR REPLACE FUNCTION tsql_boolne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1 <> ($2 <> 0)';
DO $$ BEGIN CREATE OPERATOR = (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tsql_booleq); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN CREATE OPERATOR <> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tsql_boolne); EXCEPTION WHEN duplicate_function THEN NULL; END $$;
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype;
-- SUM keeps int for int (as SQL Server does)
CREATE OR REPLACE AGGREGATE tsql_sum(integer) (SFUNC = int4pl, STYPE = integer);
CREATE OR REPLACE AGGREGATE tsql_sum(bigint) (SFUNC = int8pl, STYPE = bigint);
CREATE OR REPLACE AGGREGATE tsql_sum(numeric) (SFUNC = numeric_add, STYPE = numeric);
CREATE OR REPLACE AGGREGATE tsql_sum(double precision) (SFUNC = float8pl, STYPE = double precision);
CREATE OR REPLACE AGGREGATE tsql_sum(real) (SFUNC = float4pl, STYPE = real);
CREATE OR REPLACE FUNCTION tsql_sum2(integer, smallint) RETURNS integer LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN $2 IS NULL THEN $1 ELSE coalesce($1, 0) + $2 END';
CREATE OR REPLACE AGGREGATE tsql_sum(smallint) (SFUNC = tsql_sum2, STYPE = integer);
-- string functions
CREATE OR REPLACE FUNCTION tsql_len(text) RETURNS integer LANGUAGE sql IMMUTABLE STRICT AS $$SELECT length(rtrim($1, ' '))$$;
CREATE OR REPLACE FUNCTION tsql_charindex(text, text, integer DEFAULT 1) RETURNS integer LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE WHEN $3 <= 1 THEN strpos(lower($2), lower($1))
    ELSE (SELECT CASE WHEN r = 0 THEN 0 ELSE r + $3 - 1 END FROM (SELECT strpos(lower(substr($2, $3)), lower($1)) AS r) x) END $$;
CREATE OR REPLACE FUNCTION tsql_isnumeric(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE WHEN $1 ~ '^\s*[-+]?(\d+\.?\d*|\.\d+)([eE][-+]?\d+)?\s*$' THEN 1 ELSE 0 END $$;
CREATE OR REPLACE FUNCTION tsql_space(integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$SELECT repeat(' ', $1)$$;
CREATE OR REPLACE FUNCTION tsql_quotename(text, text DEFAULT '[') RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE $2 WHEN '''' THEN '''' || replace($1, '''', '''''') || '''' WHEN '""' THEN '""' || replace($1, '""', '""""') || '""'
    ELSE '[' || replace($1, ']', ']]') || ']' END $$;
CREATE OR REPLACE FUNCTION round(double precision, integer) RETURNS double precision LANGUAGE sql IMMUTABLE STRICT AS 'SELECT round($1::numeric, $2)::double precision';
-- CONVERT(varchar, x, style)
CREATE OR REPLACE FUNCTION tsql_tostr(timestamp, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE $2
    WHEN 1 THEN to_char($1, 'MM/DD/YY') WHEN 101 THEN to_char($1, 'MM/DD/YYYY')
    WHEN 2 THEN to_char($1, 'YY.MM.DD') WHEN 102 THEN to_char($1, 'YYYY.MM.DD')
    WHEN 3 THEN to_char($1, 'DD/MM/YY') WHEN 103 THEN to_char($1, 'DD/MM/YYYY')
    WHEN 4 THEN to_char($1, 'DD.MM.YY') WHEN 104 THEN to_char($1, 'DD.MM.YYYY')
    WHEN 5 THEN to_char($1, 'DD-MM-YY') WHEN 105 THEN to_char($1, 'DD-MM-YYYY')
    WHEN 6 THEN to_char($1, 'DD Mon YY') WHEN 106 THEN to_char($1, 'DD Mon YYYY')
    WHEN 7 THEN to_char($1, 'Mon DD, YY') WHEN 107 THEN to_char($1, 'Mon DD, YYYY')
    WHEN 8 THEN to_char($1, 'HH24:MI:SS') WHEN 108 THEN to_char($1, 'HH24:MI:SS')
    WHEN 10 THEN to_char($1, 'MM-DD-YY') WHEN 110 THEN to_char($1, 'MM-DD-YYYY')
    WHEN 11 THEN to_char($1, 'YY/MM/DD') WHEN 111 THEN to_char($1, 'YYYY/MM/DD')
    WHEN 12 THEN to_char($1, 'YYMMDD') WHEN 112 THEN to_char($1, 'YYYYMMDD')
    WHEN 113 THEN to_char($1, 'DD Mon YYYY HH24:MI:SS:MS') WHEN 13 THEN to_char($1, 'DD Mon YYYY HH24:MI:SS:MS')
    WHEN 114 THEN to_char($1, 'HH24:MI:SS:MS') WHEN 14 THEN to_char($1, 'HH24:MI:SS:MS')
    WHEN 120 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS') WHEN 20 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS')
    WHEN 121 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS') WHEN 21 THEN to_char($1, 'YYYY-MM-DD HH24:MI:SS.MS')
    WHEN 126 THEN to_char($1, 'YYYY-MM-DD""T""HH24:MI:SS.MS')
    ELSE to_char($1, 'Mon ') || lpad(to_char($1, 'FMDD'), 2) || to_char($1, ' YYYY ') || lpad(to_char($1, 'FMHH12'), 2) || to_char($1, ':MIAM') END $$;
CREATE OR REPLACE FUNCTION tsql_tostr(numeric, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION tsql_tostr(integer, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION tsql_tostr(bigint, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION tsql_tostr(double precision, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1::text';
CREATE OR REPLACE FUNCTION tsql_tostr(text, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT $1';
CREATE OR REPLACE FUNCTION tsql_tostr(boolean, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$SELECT CASE WHEN $1 THEN '1' ELSE '0' END$$;
CREATE OR REPLACE FUNCTION tsql_tostr(uuid, integer) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS 'SELECT upper($1::text)';
CREATE OR REPLACE FUNCTION tsql_todate(s text, style integer) RETURNS timestamp LANGUAGE plpgsql STABLE STRICT AS $$
DECLARE d text := btrim(s); t text := ''; i int := position(' ' in btrim(s));
BEGIN
  IF style IN (1, 101, 3, 103, 4, 104, 5, 105, 10, 110) THEN
    IF i > 0 THEN t := substr(d, i + 1); d := left(d, i - 1); END IF;
    d := regexp_replace(d, '[.-]', '/', 'g');
    RETURN to_date(d, CASE WHEN style IN (1, 101, 10, 110) THEN 'MM/DD/YYYY' ELSE 'DD/MM/YYYY' END)
      + CASE WHEN btrim(t) = '' THEN time '00:00' ELSE t::time END;
  END IF;
  RETURN s::timestamp;
END $$;
-- dates
CREATE OR REPLACE FUNCTION tsql_datepart(text, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT (CASE $1
    WHEN 'year' THEN extract(year FROM $2) WHEN 'yy' THEN extract(year FROM $2) WHEN 'yyyy' THEN extract(year FROM $2)
    WHEN 'quarter' THEN extract(quarter FROM $2) WHEN 'qq' THEN extract(quarter FROM $2) WHEN 'q' THEN extract(quarter FROM $2)
    WHEN 'month' THEN extract(month FROM $2) WHEN 'mm' THEN extract(month FROM $2) WHEN 'm' THEN extract(month FROM $2)
    WHEN 'dayofyear' THEN extract(doy FROM $2) WHEN 'dy' THEN extract(doy FROM $2) WHEN 'y' THEN extract(doy FROM $2)
    WHEN 'day' THEN extract(day FROM $2) WHEN 'dd' THEN extract(day FROM $2) WHEN 'd' THEN extract(day FROM $2)
    WHEN 'week' THEN floor((extract(doy FROM $2) - 1 + extract(dow FROM date_trunc('year', $2))) / 7) + 1
    WHEN 'wk' THEN floor((extract(doy FROM $2) - 1 + extract(dow FROM date_trunc('year', $2))) / 7) + 1
    WHEN 'ww' THEN floor((extract(doy FROM $2) - 1 + extract(dow FROM date_trunc('year', $2))) / 7) + 1
    WHEN 'weekday' THEN extract(dow FROM $2) + 1 WHEN 'dw' THEN extract(dow FROM $2) + 1 WHEN 'w' THEN extract(dow FROM $2) + 1
    WHEN 'hour' THEN extract(hour FROM $2) WHEN 'hh' THEN extract(hour FROM $2)
    WHEN 'minute' THEN extract(minute FROM $2) WHEN 'mi' THEN extract(minute FROM $2) WHEN 'n' THEN extract(minute FROM $2)
    WHEN 'second' THEN floor(extract(second FROM $2)) WHEN 'ss' THEN floor(extract(second FROM $2)) WHEN 's' THEN floor(extract(second FROM $2))
    WHEN 'millisecond' THEN floor(extract(milliseconds FROM $2)) % 1000 WHEN 'ms' THEN floor(extract(milliseconds FROM $2)) % 1000
  END)::integer $$;
CREATE OR REPLACE FUNCTION tsql_datename(text, timestamp) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE WHEN $1 IN ('month', 'mm', 'm') THEN to_char($2, 'FMMonth') WHEN $1 IN ('weekday', 'dw', 'w') THEN to_char($2, 'FMDay')
    ELSE tsql_datepart($1, $2)::text END $$;
CREATE OR REPLACE FUNCTION tsql_unit(text) RETURNS text LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE WHEN $1 IN ('year', 'yy', 'yyyy') THEN 'year' WHEN $1 IN ('quarter', 'qq', 'q') THEN 'quarter'
    WHEN $1 IN ('month', 'mm', 'm') THEN 'month' WHEN $1 IN ('week', 'wk', 'ww') THEN 'week'
    WHEN $1 IN ('hour', 'hh') THEN 'hour' WHEN $1 IN ('minute', 'mi', 'n') THEN 'minute' WHEN $1 IN ('second', 'ss', 's') THEN 'second'
    WHEN $1 IN ('millisecond', 'ms') THEN 'millisecond' ELSE 'day' END $$;
CREATE OR REPLACE FUNCTION tsql_datediff(text, timestamp, timestamp) RETURNS integer LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT (CASE tsql_unit($1)
    WHEN 'year' THEN extract(year FROM $3) - extract(year FROM $2)
    WHEN 'quarter' THEN (extract(year FROM $3) * 4 + extract(quarter FROM $3)) - (extract(year FROM $2) * 4 + extract(quarter FROM $2))
    WHEN 'month' THEN (extract(year FROM $3) * 12 + extract(month FROM $3)) - (extract(year FROM $2) * 12 + extract(month FROM $2))
    WHEN 'week' THEN (($3::date - extract(dow FROM $3)::int) - ($2::date - extract(dow FROM $2)::int)) / 7
    WHEN 'day' THEN $3::date - $2::date
    WHEN 'hour' THEN (extract(epoch FROM date_trunc('hour', $3)) - extract(epoch FROM date_trunc('hour', $2))) / 3600
    WHEN 'minute' THEN (extract(epoch FROM date_trunc('minute', $3)) - extract(epoch FROM date_trunc('minute', $2))) / 60
    WHEN 'second' THEN extract(epoch FROM date_trunc('second', $3)) - extract(epoch FROM date_trunc('second', $2))
    ELSE floor(extract(epoch FROM ($3 - $2)) * 1000) END)::integer $$;
CREATE OR REPLACE FUNCTION tsql_dateadd(text, integer, timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE STRICT AS $$
  SELECT CASE tsql_unit($1) WHEN 'quarter' THEN $3 + $2 * interval '3 month' WHEN 'week' THEN $3 + $2 * interval '7 day'
    ELSE $3 + $2 * ('1 ' || tsql_unit($1))::interval END $$;
-- catalogue
CREATE OR REPLACE FUNCTION tsql_identity() RETURNS numeric(38,0) LANGUAGE plpgsql VOLATILE AS $$
BEGIN RETURN lastval(); EXCEPTION WHEN object_not_in_prerequisite_state THEN RETURN NULL; END $$;
CREATE OR REPLACE FUNCTION tsql_db_id(text) RETURNS integer LANGUAGE sql STABLE AS $$
  SELECT oid::int FROM pg_database WHERE datname = CASE WHEN lower(btrim($1, '[]')) IN ('master', 'tempdb') THEN 'postgres' ELSE lower(btrim($1, '[]')) END $$;
DROP VIEW IF EXISTS tsql_sysobjects, tsql_syscolumns, tsql_is_columns, tsql_is_tables, tsql_sysdatabases;
CREATE VIEW tsql_sysobjects AS
  SELECT c.oid::int AS id, coalesce(obj_description(c.oid, 'pg_class'), c.relname::text)::citext AS name,
    (CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END)::citext AS xtype, (CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END)::citext AS type,
    1 AS uid, 0 AS parent_obj, localtimestamp(3) AS crdate
  FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
  WHERE n.nspname = 'public' AND c.relkind IN ('r', 'v') AND c.relname NOT LIKE 'tsql\_%'
  UNION ALL
  SELECT 1000000000 + m.id, m.name, m.type::citext, m.type::citext, 1, 0, m.created FROM tsql_modules m
  UNION ALL
  SELECT k.oid::int, k.conname::text::citext, x.t::citext, x.t::citext, 1, k.conrelid::int, localtimestamp(3)
  FROM pg_constraint k JOIN pg_namespace n ON n.oid = k.connamespace
    CROSS JOIN LATERAL (SELECT CASE k.contype WHEN 'f' THEN 'F' WHEN 'p' THEN 'PK' WHEN 'u' THEN 'UQ' ELSE 'C' END AS t) x
  WHERE n.nspname = 'public' AND k.contype IN ('f', 'p', 'u', 'c');
CREATE VIEW tsql_syscolumns AS
  SELECT c.oid::int AS id, coalesce(nullif(split_part(col_description(c.oid, a.attnum), '|', 1), ''), a.attname::text)::citext AS name,
    a.attnum::int AS colid, a.attlen::int AS length, (NOT a.attnotnull)::int AS isnullable
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace n ON n.oid = c.relnamespace
  WHERE n.nspname = 'public' AND c.relkind IN ('r', 'v') AND a.attnum > 0 AND NOT a.attisdropped AND c.relname NOT LIKE 'tsql\_%';
CREATE VIEW tsql_is_columns AS
  SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema,
    coalesce(obj_description(c.oid, 'pg_class'), c.relname::text)::citext AS table_name,
    coalesce(nullif(split_part(col_description(c.oid, a.attnum), '|', 1), ''), a.attname::text)::citext AS column_name,
    a.attnum::int AS ordinal_position, pg_get_expr(d.adbin, d.adrelid)::citext AS column_default,
    (CASE WHEN a.attnotnull THEN 'NO' ELSE 'YES' END)::citext AS is_nullable,
    coalesce(nullif(split_part(split_part(col_description(c.oid, a.attnum), '|', 2), '(', 1), ''), format_type(a.atttypid, NULL))::citext AS data_type,
    (CASE WHEN split_part(col_description(c.oid, a.attnum), '|', 2) ~ 'char\(' THEN
      (CASE WHEN split_part(col_description(c.oid, a.attnum), '|', 2) ~ '\(max\)' THEN -1 ELSE substring(split_part(col_description(c.oid, a.attnum), '|', 2) FROM '\((\d+)')::int END) END) AS character_maximum_length
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid JOIN pg_namespace n ON n.oid = c.relnamespace
    LEFT JOIN pg_attrdef d ON d.adrelid = a.attrelid AND d.adnum = a.attnum
  WHERE n.nspname = 'public' AND c.relkind IN ('r', 'v') AND a.attnum > 0 AND NOT a.attisdropped AND c.relname NOT LIKE 'tsql\_%';
CREATE VIEW tsql_is_tables AS
  SELECT current_database()::citext AS table_catalog, 'dbo'::citext AS table_schema, name AS table_name,
    (CASE type WHEN 'V' THEN 'VIEW' ELSE 'BASE TABLE' END)::citext AS table_type FROM tsql_sysobjects WHERE type IN ('U', 'V');
CREATE VIEW tsql_sysdatabases AS
  SELECT (CASE datname WHEN 'postgres' THEN 'master' ELSE datname::text END)::citext AS name, oid::int AS database_id, oid::int AS dbid
  FROM pg_database WHERE NOT datistemplate;
COMMENT ON COLUMN tsql_is_columns.table_catalog IS 'TABLE_CATALOG|nvarchar(128)';
COMMENT ON COLUMN tsql_is_columns.table_schema IS 'TABLE_SCHEMA|nvarchar(128)';
COMMENT ON COLUMN tsql_is_columns.table_name IS 'TABLE_NAME|nvarchar(128)';
COMMENT ON COLUMN tsql_is_columns.column_name IS 'COLUMN_NAME|nvarchar(128)';
COMMENT ON COLUMN tsql_is_columns.ordinal_position IS 'ORDINAL_POSITION|int';
COMMENT ON COLUMN tsql_is_columns.column_default IS 'COLUMN_DEFAULT|nvarchar(4000)';
COMMENT ON COLUMN tsql_is_columns.is_nullable IS 'IS_NULLABLE|varchar(3)';
COMMENT ON COLUMN tsql_is_columns.data_type IS 'DATA_TYPE|nvarchar(128)';
COMMENT ON COLUMN tsql_is_columns.character_maximum_length IS 'CHARACTER_MAXIMUM_LENGTH|int';
COMMENT ON COLUMN tsql_is_tables.table_catalog IS 'TABLE_CATALOG|nvarchar(128)';
COMMENT ON COLUMN tsql_is_tables.table_schema IS 'TABLE_SCHEMA|nvarchar(128)';
COMMENT ON COLUMN tsql_is_tables.table_name IS 'TABLE_NAME|nvarchar(128)';
COMMENT ON COLUMN tsql_is_tables.table_type IS 'TABLE_TYPE|varchar(10)';
CREATE OR REPLACE FUNCTION tsql_object_id(n text, t text DEFAULT NULL) RETURNS integer LANGUAGE plpgsql STABLE AS $$
DECLARE s text := regexp_replace(n, '^.*\.', '');
BEGIN
  s := btrim(s, '[]""');
  IF left(s, 1) = '#' THEN
    RETURN (SELECT c.oid::int FROM pg_class c WHERE c.relname = lower(s) AND c.relnamespace = pg_my_temp_schema());
  END IF;
  RETURN (SELECT id FROM tsql_sysobjects WHERE name = s::citext AND (t IS NULL OR type = btrim(t)::citext) LIMIT 1);
END $$;
"
End Module
