' Stands in for Microsoft SQL Server: how its values travel in TDS: result columns (COLMETADATA, ROW) and
' the typed parameters of RPC requests.

Public Module TdsTypes
    Public ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34} ' SQL_Latin1_General_CP1_CI_AS
    Private ReadOnly Epoch As New Date(1900, 1, 1)
    Private Const Plp = &HFFFF ' size of a (max) type sent as partially length-prefixed chunks

    Private Class ColType
        Public T As Byte, Size As Integer, Prec As Byte, Scale As Byte
    End Class

    Private Function TypeOfColumn(c As ResultColumn, rows As List(Of Object()), i As Integer) As ColType
        Dim name = c.TypeName.ToLowerInvariant()
        Dim fixedSize = Function(t As Byte, s As Integer) New ColType With {.T = t, .Size = s}
        Select Case name
            Case "int" : Return fixedSize(&H26, 4)
            Case "bigint" : Return fixedSize(&H26, 8)
            Case "smallint" : Return fixedSize(&H26, 2)
            Case "tinyint" : Return fixedSize(&H26, 1)
            Case "bit" : Return fixedSize(&H68, 1)
            Case "float" : Return fixedSize(&H6D, 8)
            Case "real" : Return fixedSize(&H6D, 4)
            Case "datetime" : Return fixedSize(&H6F, 8)
            Case "smalldatetime" : Return fixedSize(&H6F, 4)
            Case "date" : Return fixedSize(&H28, 3)
            Case "uniqueidentifier" : Return fixedSize(&H24, 16)
            ' A money column is described with the decimal type code and precision 19, scale 4, so
            ' the client reads it as a decimal. SQL Server describes money columns with its own
            ' money type.
            Case "money" : Return New ColType With {.T = &H6A, .Size = 17, .Prec = 19, .Scale = 4}
            Case "decimal", "numeric"
                Return New ColType With {.T = &H6A, .Size = 17, .Prec = If(c.Precision = 0, 38, c.Precision), .Scale = c.Scale}
        End Select
        Dim binary = name = "varbinary" OrElse name = "image" OrElse name = "binary"
        Dim limit = If(binary, 8000, 4000), longest = 0
        For Each row In rows
            If TypeOf row(i) Is String Then longest = Math.Max(longest, CStr(row(i)).Length)
            If TypeOf row(i) Is Byte() Then longest = Math.Max(longest, CType(row(i), Byte()).Length)
        Next
        Dim size = If(c.MaxLength = 0, limit, c.MaxLength)
        ' The stub describes text, ntext and image columns as (max) types sent in PLP chunks. It
        ' does the same for any column longer than the limit. SQL Server sends text, ntext and
        ' image with their own legacy types.
        If size < 0 OrElse size > limit OrElse longest > limit OrElse name = "image" OrElse name = "text" OrElse name = "ntext" Then
            size = Plp
        ElseIf Not binary Then
            size *= 2
        End If
        ' Every other column, including char, varchar and any date or time type not listed above,
        ' is described as nvarchar, with twice its length in bytes. Binary columns go out as
        ' varbinary. SQL Server sends each of these with its own type code.
        Return New ColType With {.T = If(binary, &HA5, &HE7), .Size = size}
    End Function

    Public Sub WriteResultSet(w As BinaryWriter, cols As List(Of ResultColumn), rows As List(Of Object()))
        Dim types = cols.Select(Function(c, i) TypeOfColumn(c, rows, i)).ToArray()
        w.Write(CByte(&H81)) : w.Write(CUShort(cols.Count))
        For i = 0 To cols.Count - 1
            w.Write(0) : w.Write(CUShort(1)) ' user type; flags: nullable always (else SqlClient reads INTN, BITN ... as fixed-length types)
            Dim t = types(i)
            w.Write(t.T)
            Select Case t.T
                Case &H28
                Case &H6A : w.Write(CByte(17)) : w.Write(t.Prec) : w.Write(t.Scale)
                ' Every nvarchar column carries this one fixed collation, whatever collation it
                ' was declared with. SQL Server sends the column's own collation.
                Case &HE7 : w.Write(CUShort(t.Size)) : w.Write(Collation)
                Case &HA5 : w.Write(CUShort(t.Size))
                Case Else : w.Write(CByte(t.Size))
            End Select
            Dim name = If(cols(i).Name, "")
            w.Write(CByte(name.Length)) : w.Write(Encoding.Unicode.GetBytes(name))
        Next
        For Each row In rows
            w.Write(CByte(&HD1))
            For i = 0 To cols.Count - 1
                WriteValue(w, types(i), row(i))
            Next
        Next
    End Sub

    Private Sub WriteValue(w As BinaryWriter, t As ColType, v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        If t.T = &HE7 OrElse t.T = &HA5 Then
            Dim bytes As Byte() = Nothing
            If Not isNull Then bytes = If(t.T = &HA5, v, Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture)))
            If t.Size <> Plp Then
                w.Write(CUShort(If(isNull, &HFFFF, bytes.Length)))
                If Not isNull Then w.Write(bytes)
            ElseIf isNull Then
                w.Write(ULong.MaxValue)
            Else
                w.Write(CLng(bytes.Length))
                If bytes.Length > 0 Then w.Write(bytes.Length) : w.Write(bytes)
                w.Write(0)
            End If
            Return
        End If
        If isNull Then w.Write(CByte(0)) : Return
        If TypeOf v Is DateOnly Then v = CType(v, DateOnly).ToDateTime(TimeOnly.MinValue)
        w.Write(CByte(t.Size))
        Select Case t.T
            Case &H26
                Select Case t.Size
                    Case 1 : w.Write(CByte(v))
                    Case 2 : w.Write(CShort(v))
                    Case 4 : w.Write(CInt(v))
                    Case 8 : w.Write(CLng(v))
                End Select
            Case &H68 : w.Write(CBool(v))
            Case &H6D : If t.Size = 8 Then w.Write(CDbl(v)) Else w.Write(CSng(v))
            Case &H24 : w.Write(If(TypeOf v Is Guid, v, Guid.Parse(CStr(v))).ToByteArray())
            Case &H28
                Dim days = CDate(v).Ticks \ TimeSpan.TicksPerDay
                w.Write(CByte(days And 255)) : w.Write(CByte((days >> 8) And 255)) : w.Write(CByte(days >> 16))
            Case &H6F
                Dim d = CDate(v), days = (d.Date - Epoch).Days
                If t.Size = 8 Then
                    Dim ticks = CLng(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond)
                    If ticks >= 25920000 Then days += 1 : ticks = 0
                    w.Write(days) : w.Write(CInt(ticks))
                Else
                    Dim minutes = CInt(d.TimeOfDay.TotalMinutes)
                    If minutes >= 1440 Then days += 1 : minutes = 0
                    w.Write(CUShort(days)) : w.Write(CUShort(minutes))
                End If
            Case &H6A
                Dim d = Math.Round(CDec(v), Math.Min(CInt(t.Scale), 28), MidpointRounding.AwayFromZero)
                Dim b = Decimal.GetBits(d)
                Dim m = (New BigInteger(b(2) And &HFFFFFFFFL) << 64) + (New BigInteger(b(1) And &HFFFFFFFFL) << 32) + New BigInteger(b(0) And &HFFFFFFFFL)
                m *= BigInteger.Pow(10, t.Scale - ((b(3) >> 16) And 255))
                Dim raw = m.ToByteArray(), mag(15) As Byte
                Array.Copy(raw, mag, Math.Min(raw.Length, 16))
                w.Write(CByte(If(d < 0, 0, 1))) : w.Write(mag)
        End Select
    End Sub

    ' Reads one RPC parameter: name, status flags, TYPE_INFO and value.
    Public Function ReadParam(r As TdsReader) As SqlParam
        Dim p As New SqlParam With {.Name = r.Str(r.U8()), .Value = DBNull.Value}
        If Not p.Name.StartsWith("@") Then p.Name = "@" & p.Name
        p.IsOutput = (r.U8() And 1) <> 0
        Dim t = r.U8(), size = 0, prec As Byte, scale As Byte, data As Byte()
        Select Case t
            Case &H6A, &H6C : r.U8() : prec = r.U8() : scale = r.U8()
            ' The five collation bytes of a string parameter are skipped. SQL Server decodes char,
            ' varchar and text parameters with that collation's code page, while this stub always
            ' decodes them as Latin-1.
            Case &HE7, &HEF, &HA7, &HAF : size = r.U16() : r.Skip(5)
            Case &HA5, &HAD : size = r.U16()
            Case &H63, &H23 : size = r.I32() : r.Skip(5)
            Case &H22 : size = r.I32()
            Case &H28
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : size = r.U8()
            ' Any parameter type not listed above throws here, for example datetime2, time,
            ' datetimeoffset or a table-valued parameter. SQL Server accepts these types.
            Case Else : Throw New NotSupportedException("parameter type 0x" & t.ToString("X2"))
        End Select
        Select Case t
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                If size = Plp Then
                    data = r.Plp()
                Else
                    Dim n = r.U16()
                    data = If(n = &HFFFF, Nothing, r.Bytes(n))
                End If
            Case &H63, &H23, &H22
                Dim n = r.I32()
                data = If(n < 0, Nothing, r.Bytes(n))
            Case Else
                Dim n = r.U8()
                data = If(n = 0, Nothing, r.Bytes(n))
        End Select
        Dim sized = Function(type As String, n As Integer) type & "(" & If(size = Plp, "max", CStr(n)) & ")"
        Select Case t
            Case &H26
                p.TypeName = {"", "tinyint", "smallint", "", "int", "", "", "", "bigint"}(size)
                If data Is Nothing Then
                ElseIf size = 1 Then : p.Value = data(0)
                ElseIf size = 2 Then : p.Value = BitConverter.ToInt16(data)
                ElseIf size = 4 Then : p.Value = BitConverter.ToInt32(data)
                Else : p.Value = BitConverter.ToInt64(data)
                End If
            Case &H68
                p.TypeName = "bit"
                If data IsNot Nothing Then p.Value = data(0) <> 0
            Case &H6A, &H6C
                p.TypeName = $"decimal({prec},{scale})"
                If data IsNot Nothing Then
                    Dim m(16) As Byte
                    Array.Copy(data, m, data.Length)
                    p.Value = New Decimal(BitConverter.ToInt32(m, 1), BitConverter.ToInt32(m, 5), BitConverter.ToInt32(m, 9), m(0) = 0, scale)
                End If
            Case &H6D
                p.TypeName = If(size = 4, "real", "float")
                If data IsNot Nothing Then p.Value = If(size = 4, CDbl(BitConverter.ToSingle(data)), BitConverter.ToDouble(data))
            Case &H6E
                p.TypeName = If(size = 4, "smallmoney", "money")
                If data IsNot Nothing Then p.Value = If(size = 4, BitConverter.ToInt32(data), (CLng(BitConverter.ToInt32(data)) << 32) Or BitConverter.ToUInt32(data, 4)) / 10000D
            Case &H6F
                p.TypeName = If(size = 4, "smalldatetime", "datetime")
                If data IsNot Nothing AndAlso size = 4 Then p.Value = Epoch.AddDays(BitConverter.ToUInt16(data)).AddMinutes(BitConverter.ToUInt16(data, 2))
                If data IsNot Nothing AndAlso size = 8 Then p.Value = Epoch.AddDays(BitConverter.ToInt32(data)).AddTicks(CLng(BitConverter.ToInt32(data, 4) * (TimeSpan.TicksPerSecond / 300.0)))
            Case &H28
                p.TypeName = "date"
                If data IsNot Nothing Then p.Value = New Date((data(0) Or (CInt(data(1)) << 8) Or (CInt(data(2)) << 16)) * TimeSpan.TicksPerDay)
            Case &H24
                p.TypeName = "uniqueidentifier"
                If data IsNot Nothing Then p.Value = New Guid(data)
            Case &HE7, &HEF, &H63
                p.TypeName = If(t = &H63, "ntext", sized(If(t = &HEF, "nchar", "nvarchar"), size \ 2))
                If data IsNot Nothing Then p.Value = Encoding.Unicode.GetString(data)
            Case &HA7, &HAF, &H23
                p.TypeName = If(t = &H23, "text", sized(If(t = &HAF, "char", "varchar"), size))
                If data IsNot Nothing Then p.Value = Encoding.Latin1.GetString(data)
            Case Else
                p.TypeName = If(t = &H22, "image", sized(If(t = &HAD, "binary", "varbinary"), size))
                If data IsNot Nothing Then p.Value = data
        End Select
        Return p
    End Function
End Module

' Reads the little-endian fields of a request message.
Public Class TdsReader
    Private ReadOnly data As Byte()
    Private pos As Integer

    Public Sub New(message As Byte())
        data = message
    End Sub

    Public ReadOnly Property Remaining As Integer
        Get
            Return data.Length - pos
        End Get
    End Property

    Public Function Peek() As Byte
        Return data(pos)
    End Function

    Public Function Bytes(n As Integer) As Byte()
        pos += n
        Return data.AsSpan(pos - n, n).ToArray()
    End Function

    Public Sub Skip(n As Integer)
        pos += n
    End Sub

    Public Function U8() As Byte
        pos += 1
        Return data(pos - 1)
    End Function

    Public Function U16() As Integer
        pos += 2
        Return BitConverter.ToUInt16(data, pos - 2)
    End Function

    Public Function I32() As Integer
        pos += 4
        Return BitConverter.ToInt32(data, pos - 4)
    End Function

    Public Function Str(chars As Integer) As String
        pos += chars * 2
        Return Encoding.Unicode.GetString(data, pos - chars * 2, chars * 2)
    End Function

    ' ALL_HEADERS (transaction descriptor, notifications) come first in batch, RPC and transaction requests.
    Public Sub SkipHeaders()
        pos = BitConverter.ToInt32(data, 0)
    End Sub

    ' PLP value: total length (all ones = NULL), then chunks, each with its length, ending with a zero length.
    Public Function Plp() As Byte()
        pos += 8
        If BitConverter.ToInt64(data, pos - 8) = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Return ms.ToArray()
            ms.Write(data, pos, n)
            pos += n
        Loop
    End Function
End Class
