' Stands in for Microsoft SQL Server: one client connection speaking TDS 7.4 as Mono's SqlClient does
' (prelogin without encryption, login, SQL batches, RPC, transaction requests, attention, pool reset).
Public Class TdsConnection
    Private ReadOnly client As TcpClient, net As NetworkStream
    Private ReadOnly outBuf As New MemoryStream, w As BinaryWriter
    Private packetSize As Integer = 4096
    Private session As SqlSession
    Private db As String
    Private txId As Long
    Private Shared lastTxId As Long

    Public Sub New(c As TcpClient)
        client = c : net = c.GetStream() : w = New BinaryWriter(outBuf)
    End Sub

    Public Sub Run()
        Try
            If Not Login() Then Return
            Do
                Dim type, status As Byte
                Dim r = New TdsReader(ReadMessage(type, status))
                If (status And &H18) <> 0 Then
                    session.ResetConnection() : txId = 0 : db = session.Database : EnvChange(18, New Byte() {}, New Byte() {})
                End If
                Try
                    Select Case type
                        Case 1 ' SQL batch
                            r.SkipHeaders()
                            Dim sql = r.Str(r.Remaining \ 2)
                            Results(session.ExecuteBatch(sql, New List(Of SqlParam)), sql, False)
                        Case 3 : Rpc(r)
                        Case 14 : TransactionRequest(r)
                        Case 6 : Done(&HFD, &H20, 0, 0) ' attention: the request it cancels has already been answered
                    End Select
                Catch ex As Exception
                    Console.Error.WriteLine(ex)
                    outBuf.SetLength(0)
                    ErrorToken(50000, 16, 1, ex.Message)
                    TransactionChange("")
                    Done(&HFD, 2, 0, 0)
                End Try
                Send()
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.Error.WriteLine(ex)
        Finally
            If session IsNot Nothing Then session.Close()
            client.Close()
        End Try
    End Sub

    Private Function Login() As Boolean
        Dim type, status As Byte
        ReadMessage(type, status) ' PRELOGIN; answer VERSION 15.0.2000, ENCRYPTION = NOT_SUP, INSTOPT, MARS off
        ' The prelogin request is read but never parsed, and this constant reply always refuses
        ' encryption, whereas SQL Server negotiates encryption with the client.
        w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                            15, 0, 7, &HD0, 0, 0, 2, 0, 0})
        Send()
        Dim lg = ReadMessage(type, status) ' LOGIN7
        ' The client's requested packet size is taken as is, without the range check SQL Server
        ' applies.
        packetSize = BitConverter.ToInt32(lg, 8)
        Dim field = Function(off As Integer) Encoding.Unicode.GetString(lg, BitConverter.ToUInt16(lg, off), BitConverter.ToUInt16(lg, off + 2) * 2)
        db = field(68)
        If db = "" Then db = "master"
        Try
            ' The user name and password in LOGIN7 are never checked, unlike in SQL Server, so
            ' login fails only when the database cannot be opened.
            session = New SqlSession(db)
        Catch ex As Exception
            ErrorToken(4060, 11, 1, $"Cannot open database ""{db}"" requested by the login. The login failed.")
            ErrorToken(18456, 14, 1, $"Login failed for user '{field(40)}'.")
            Done(&HFD, 2, 0, 0) : Send()
            Return False
        End Try
        EnvChange(1, db, "master")
        EnvChange(2, "us_english", "")
        EnvChange(7, Collation, New Byte() {})
        LenToken(&HAD, Sub(b)
                           b.Write(CByte(1)) : b.Write(New Byte() {&H74, 0, 0, 4})
                           BVar(b, "Microsoft SQL Server") : b.Write(New Byte() {15, 0, 7, &HD0})
                       End Sub)
        EnvChange(4, CStr(packetSize), "4096")
        Done(&HFD, 0, 0, 0) : Send()
        Return True
    End Function

    Private Sub Rpc(r As TdsReader)
        r.SkipHeaders()
        Dim n = r.U16()
        Dim name = If(n = &HFFFF, "#" & r.U16(), r.Str(n)) ' by ProcID, 10 is sp_executesql
        r.U16() ' option flags
        Dim ps As New List(Of SqlParam)
        While r.Remaining > 0 AndAlso r.Peek() < &H80 ' &H80/&HFF would start a further RPC in the batch
            ps.Add(ReadParam(r))
        End While
        If name = "#10" OrElse name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim sql = CStr(ps(0).Value)
            ' The parameter declarations are dropped unread, whereas SQL Server checks the passed
            ' parameters against them.
            ps.RemoveRange(0, Math.Min(2, ps.Count)) ' the statement and the parameter declarations
            Results(session.ExecuteBatch(sql, ps), sql, True)
        Else
            Results(session.ExecuteProcedure(name, ps), name, True)
        End If
    End Sub

    Private Sub TransactionRequest(r As TdsReader)
        r.SkipHeaders()
        Dim req = r.U16()
        ' Other request types, such as save transaction, get a DONE token and nothing else,
        ' whereas SQL Server acts on them.
        Select Case req
            Case 5 : session.BeginTransaction()
            Case 7 : session.CommitTransaction()
            Case 8 : session.RollbackTransaction()
        End Select
        TransactionChange(If(req = 7, "commit", ""))
        Done(&HFD, 0, 0, 0)
    End Sub

    ' Writes the outcomes of a batch (DONE each) or of an RPC (DONEINPROC each, RETURNSTATUS, DONEPROC).
    Private Sub Results(res As List(Of BatchResult), text As String, isRpc As Boolean)
        TransactionChange(text)
        Dim status As Integer = 0
        For i = 0 To res.Count - 1
            Dim b = res(i)
            If b.NewDatabase IsNot Nothing Then EnvChange(1, b.NewDatabase, db) : db = b.NewDatabase
            If b.ErrorNumber <> 0 OrElse b.ErrorMessage IsNot Nothing Then ErrorToken(b.ErrorNumber, b.ErrorSeverity, b.ErrorState, b.ErrorMessage) ' severity <= 10: INFO (PRINT)
            If b.Columns IsNot Nothing Then WriteResultSet(w, b.Columns, If(b.Rows, New List(Of Object())))
            If b.ReturnStatus.HasValue Then status = b.ReturnStatus.Value
            Dim more = isRpc OrElse i < res.Count - 1
            Done(If(isRpc, &HFF, &HFD), If(more, 1, 0) Or If(b.ErrorNumber <> 0 AndAlso b.ErrorSeverity > 10, 2, 0) Or If(b.RowCount >= 0, &H10, 0),
                 If(b.Columns IsNot Nothing, &HC1, 0), Math.Max(b.RowCount, 0))
        Next
        If isRpc Then
            w.Write(CByte(&H79)) : w.Write(status)
            Done(&HFE, 0, 0, 0)
        ElseIf res.Count = 0 Then
            Done(&HFD, 0, 0, 0)
        End If
    End Sub

    ' Tells the client when the session's transaction began or ended (ENVCHANGE 8, 9 commit, 10 rollback).
    Private Sub TransactionChange(text As String)
        If session.InTransaction AndAlso txId = 0 Then
            txId = Interlocked.Increment(lastTxId)
            EnvChange(8, BitConverter.GetBytes(txId), New Byte() {})
        ElseIf Not session.InTransaction AndAlso txId <> 0 Then
            EnvChange(If(Regex.IsMatch(text, "\bcommit\b", RegexOptions.IgnoreCase), 9, 10), New Byte() {}, BitConverter.GetBytes(txId))
            txId = 0
        End If
    End Sub

    Private Sub ErrorToken(number As Integer, severity As Byte, state As Byte, message As String)
        If message Is Nothing Then message = ""
        LenToken(If(severity > 10, &HAA, &HAB), Sub(b)
                                                     b.Write(number) : b.Write(state) : b.Write(severity)
                                                     b.Write(CUShort(message.Length)) : b.Write(Encoding.Unicode.GetBytes(message))
                                                     ' The server name, procedure name and line number
                                                     ' are constant here, whereas SQL Server reports the
                                                     ' real procedure and line of the error.
                                                     BVar(b, "127.0.0.1") : BVar(b, "") : b.Write(1)
                                                 End Sub)
    End Sub

    Private Sub EnvChange(type As Byte, newValue As Object, oldValue As Object)
        LenToken(&HE3, Sub(b)
                           b.Write(type) : BVar(b, newValue) : BVar(b, oldValue)
                       End Sub)
    End Sub

    Private Sub Done(token As Byte, status As Integer, curCmd As Integer, count As Long)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(curCmd)) : w.Write(count)
    End Sub

    Private Sub LenToken(token As Byte, body As Action(Of BinaryWriter))
        Dim ms As New MemoryStream
        body(New BinaryWriter(ms))
        w.Write(token) : w.Write(CUShort(ms.Length)) : w.Write(ms.ToArray())
    End Sub

    ' B_VARCHAR (length in characters) for a string, B_VARBYTE for bytes.
    Private Shared Sub BVar(b As BinaryWriter, v As Object)
        Dim bytes As Byte() = If(TypeOf v Is String, Encoding.Unicode.GetBytes(CStr(v)), v)
        b.Write(CByte(If(TypeOf v Is String, bytes.Length \ 2, bytes.Length))) : b.Write(bytes)
    End Sub

    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte
        Do
            net.ReadExactly(h, 0, 8)
            If ms.Length = 0 Then type = h(0) : status = h(1)
            Dim body(h(2) * 256 + h(3) - 9) As Byte
            net.ReadExactly(body, 0, body.Length)
            ms.Write(body, 0, body.Length)
            If (h(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    ' Sends what was written as one message of type 4 (tabular result), split at the negotiated packet size.
    Private Sub Send()
        Dim data = outBuf.ToArray(), pos = 0, id = 1
        outBuf.SetLength(0)
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos)
            Dim p(n + 7) As Byte
            ' Bytes 4 and 5 (SPID) stay zero, whereas SQL Server puts the session's process id
            ' there.
            p(0) = 4 : p(1) = If(pos + n >= data.Length, 1, 0) : p(2) = (n + 8) >> 8 : p(3) = (n + 8) And 255 : p(6) = id And 255
            Array.Copy(data, pos, p, 8, n)
            net.Write(p, 0, p.Length)
            pos += n : id += 1
        Loop While pos < data.Length
    End Sub
End Class
