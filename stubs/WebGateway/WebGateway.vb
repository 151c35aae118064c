' Stands in for the outside web services the program calls by fixed host name over plain HTTP:
' the SMS providers LM1 (www.businesssms.co.in), MOB (user.smsgateway.example), LM3 (www.full2ads.com),
' LM4 (alerts.textservice.example) and LM5 (lm5.textservice.example), the mail gateways
' (mailgeneral.php on mail.example, mailgateway.example, mailservice.example) and the internet check
' (www.google.com). It is an HTTP proxy on 127.0.0.1: the program's WebClient reaches it through
' http_proxy. It keeps each account's credits (start value WEBGATEWAY_CREDITS), writes every SMS and
' mail it accepts to the outbox folder, one file each, and answers in each provider's reply form.
' Port: first argument or WEBGATEWAY_PORT (8089); outbox: second argument or WEBGATEWAY_OUTBOX.
Module WebGateway

    Private startCredits As Long
    Private outbox As String
    Private ReadOnly credits As New Dictionary(Of String, Long)
    Private ReadOnly gate As New Object
    Private seq As Integer

    Sub Main(ByVal args As String())
        Dim port As Integer = CInt(If(args.Length > 0, args(0), If(Environment.GetEnvironmentVariable("WEBGATEWAY_PORT"), "8089")))
        outbox = Path.GetFullPath(If(args.Length > 1, args(1), If(Environment.GetEnvironmentVariable("WEBGATEWAY_OUTBOX"), "outbox")))
        startCredits = CLng(If(Environment.GetEnvironmentVariable("WEBGATEWAY_CREDITS"), "100"))
        Directory.CreateDirectory(outbox)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("WebGateway on 127.0.0.1:{0}, outbox {1}, starting credits {2}", port, outbox, startCredits)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Task.Run(Sub() Serve(client))
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                stream.ReadTimeout = 10000
                Dim reader As New StreamReader(stream, Encoding.Latin1)
                Dim first As String = reader.ReadLine()
                If String.IsNullOrEmpty(first) Then Return
                Dim parts() As String = first.Split(" "c)
                Dim host As String = ""
                Dim line As String = reader.ReadLine()
                Do While Not String.IsNullOrEmpty(line)
                    If line.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = line.Substring(5).Trim()
                    line = reader.ReadLine()
                Loop
                Dim status As Integer = 404
                Dim body As String = "Not Found"
                Dim target As String = If(parts.Length > 1, parts(1), "")
                If parts(0) = "GET" Then
                    If target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
                        target = target.Substring(7)
                        Dim slash As Integer = target.IndexOfAny({"/"c, "?"c})
                        host = If(slash < 0, target, target.Substring(0, slash))
                        target = If(slash < 0, "/", target.Substring(slash))
                    End If
                    host = host.Split(":"c)(0).ToLowerInvariant()
                    Dim q As Integer = target.IndexOf("?"c)
                    Dim pathPart As String = If(q < 0, target, target.Substring(0, q))
                    Dim query As Dictionary(Of String, String) = ParseQuery(If(q < 0, "", target.Substring(q + 1)))
                    Dim answer As String = Handle(host, pathPart, query)
                    If answer IsNot Nothing Then status = 200 : body = answer
                End If
                Console.WriteLine("{0:HH:mm:ss} {1} {2} {3} -> {4} {5}", Date.Now, parts(0), host, target, status, body)
                Dim bytes() As Byte = Encoding.UTF8.GetBytes(body)
                Dim head As String = "HTTP/1.1 " & status & If(status = 200, " OK", " Not Found") & vbCrLf &
                    "Content-Type: text/plain; charset=utf-8" & vbCrLf & "Content-Length: " & bytes.Length & vbCrLf &
                    "Connection: close" & vbCrLf & vbCrLf
                stream.Write(Encoding.ASCII.GetBytes(head))
                stream.Write(bytes)
                ' Closing only after the client has seen the end of the reply, so it never gets a reset instead.
                client.Client.Shutdown(SocketShutdown.Send)
                Do While stream.Read(New Byte(255) {}, 0, 256) > 0
                Loop
            End Using
        Catch ex As Exception
            Console.WriteLine("{0:HH:mm:ss} connection error: {1}", Date.Now, ex.Message)
        End Try
    End Sub

    Private Function ParseQuery(ByVal query As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In query.Split("&"c)
            If pair = "" Then Continue For
            Dim eq As Integer = pair.IndexOf("="c)
            Dim name As String = If(eq < 0, pair, pair.Substring(0, eq))
            Dim value As String = If(eq < 0, "", pair.Substring(eq + 1))
            result(Uri.UnescapeDataString(name.Replace("+", " "))) = Uri.UnescapeDataString(value.Replace("+", " "))
        Next
        Return result
    End Function

    ' Returns the reply body for a request the gateway serves, or Nothing (404).
    Private Function Handle(ByVal host As String, ByVal pathPart As String, ByVal q As Dictionary(Of String, String)) As String
        Dim p As String = pathPart.ToLowerInvariant()
        Select Case host
            Case "www.businesssms.co.in", "user.smsgateway.example", "www.full2ads.com", "alerts.textservice.example", "lm5.textservice.example", "www.google.com"
                If p = "/" Then Return "<html><body>" & host & "</body></html>"
        End Select
        Select Case host
            Case "www.businesssms.co.in"
                If p <> "/sms.aspx" Then Return Nothing
                If q.ContainsKey("PhNo") OrElse q.ContainsKey("Text") Then Return SendSms("LM1", host, Arg(q, "ID"), Arg(q, "PhNo"), Arg(q, "Text"), "")
                Return Balance("LM1", Arg(q, "ID"))
            Case "user.smsgateway.example"
                If p = "/api/v1/sms/single.json" Then Return SendSms("MOB", host, Arg(q, "token"), Arg(q, "msisdn"), Arg(q, "text"), Arg(q, "sender_id"))
            Case "www.full2ads.com"
                If p = "/app/smsapi/index.php" Then Return SendSms("LM3", host, Arg(q, "key"), Arg(q, "contacts"), Arg(q, "msg"), Arg(q, "senderid"))
                Dim seg() As String = pathPart.Split("/"c)
                If seg.Length = 7 AndAlso p.StartsWith("/app/miscapi/") AndAlso p.EndsWith("/getbalance/true/") Then Return Balance("LM3", Uri.UnescapeDataString(seg(3)))
            Case "alerts.textservice.example"
                If p <> "/api/v4/" Then Return Nothing
                If Arg(q, "method") = "account.credits" Then Return Balance("LM4", Arg(q, "api_key"))
                If Arg(q, "method") = "sms" Then Return SendSms("LM4", host, Arg(q, "api_key"), Arg(q, "to"), Arg(q, "message"), Arg(q, "sender"))
            Case "lm5.textservice.example"
                If p <> "/api/api.php" Then Return Nothing
                If Arg(q, "action") = "get_balance" Then Return Balance("LM5", Arg(q, "login_name"))
                If Arg(q, "action") = "push_sms" Then Return SendSms("LM5", host, Arg(q, "login_name"), Arg(q, "number"), Arg(q, "message"), Arg(q, "sender"))
            Case "mail.example", "mailgateway.example", "mailservice.example"
                If p = "/mailgeneral.php" Then Return SendMail(host, Arg(q, "To"), Arg(q, "From"), Arg(q, "Subject"), Arg(q, "Message"))
        End Select
        Return Nothing
    End Function

    Private Function Arg(ByVal q As Dictionary(Of String, String), ByVal name As String) As String
        Dim v As String = Nothing
        Return If(q.TryGetValue(name, v), v, "")
    End Function

    ' Credits left on an account; a new account starts with WEBGATEWAY_CREDITS. Call inside SyncLock gate.
    Private Function Credit(ByVal key As String) As Long
        If Not credits.ContainsKey(key) Then credits(key) = startCredits
        Return credits(key)
    End Function

    Private Function Balance(ByVal provider As String, ByVal account As String) As String
        If account.Trim() = "" Then Return Failure(provider, "Invalid account")
        Dim n As Long
        SyncLock gate
            n = Credit(provider & "|" & account)
        End SyncLock
        Select Case provider
            Case "LM1" : Return "Balance is " & n
            Case "LM3" : Return "[{""BALANCE"":""" & n & """}]"
            Case "LM4" : Return "{""status"":""OK"",""data"":{""credits"":""" & n & """}}"
            Case Else : Return n.ToString()
        End Select
    End Function

    ' A provider's refusal, in its own reply form (none holds the success marker clsSMSPack looks for).
    Private Function Failure(ByVal provider As String, ByVal reason As String) As String
        Select Case provider
            Case "MOB" : Return "{""accepted"":0,""rejected"":1,""error"":""" & reason & """}"
            Case "LM4" : Return "{""status"":""ERROR"",""message"":""" & reason & """}"
            Case "LM1" : Return reason
            Case Else : Return "ERROR: " & reason
        End Select
    End Function

    ' Charges numbers x segments (160 characters in one SMS, 153 per part when longer; 70/67 when the
    ' text has characters outside ASCII), then writes the message to the outbox.
    Private Function SendSms(ByVal provider As String, ByVal host As String, ByVal account As String, ByVal phones As String, ByVal text As String, ByVal sender As String) As String
        If account.Trim() = "" Then Return Failure(provider, "Invalid account")
        Dim numbers As New List(Of String)
        For Each n As String In phones.Split(","c)
            n = n.Trim()
            If n = "" Then Continue For
            If n.TrimStart("+"c).Length < 7 OrElse Not n.TrimStart("+"c).All(AddressOf Char.IsDigit) Then Return Failure(provider, "Invalid number " & n)
            numbers.Add(n.TrimStart("+"c))
        Next
        If numbers.Count = 0 Then Return Failure(provider, "No number")
        If text = "" Then Return Failure(provider, "Empty message")
        ' Any character above 127 switches to the 70/67 limits here, whereas the GSM 7-bit
        ' alphabet also covers some such characters (é and £, for example) and counts each of
        ' ^{}\[]~| and € as two; neither rule is applied here.
        Dim unicode As Boolean = text.Any(Function(c) AscW(c) > 127)
        Dim oneLen As Integer = If(unicode, 70, 160)
        Dim partLen As Integer = If(unicode, 67, 153)
        Dim segments As Integer = If(text.Length <= oneLen, 1, CInt(Math.Ceiling(text.Length / partLen)))
        Dim cost As Long = CLng(segments) * numbers.Count
        Dim id As Integer
        Dim left As Long
        SyncLock gate
            Dim key As String = provider & "|" & account
            If Credit(key) < cost Then Return Failure(provider, "Insufficient credits")
            credits(key) -= cost
            left = credits(key)
            id = WriteOutbox("SMS-" & provider, "Kind: SMS" & vbLf & "Provider: " & provider & vbLf & "Host: " & host & vbLf &
                "Account: " & account & vbLf & "Sender: " & sender & vbLf & "Numbers: " & String.Join(",", numbers) & vbLf &
                "Segments: " & segments & vbLf & "Credits used: " & cost & vbLf & "Balance after: " & left & vbLf, text)
        End SyncLock
        Select Case provider
            Case "LM1" : Return "Message Submitted. Id " & id
            Case "MOB" : Return "{""accepted"":" & numbers.Count & ",""rejected"":0,""id"":""" & id & """}"
            Case "LM3" : Return "SMS-SHOOT-ID/" & id
            Case "LM4" : Return "{""status"":""OK"",""data"":{""id"":""" & id & """,""numbers"":" & numbers.Count & ",""credits"":" & cost & "},""message"":""Campaign Submitted""}"
            Case Else
                ' LM5 answers id:number per number, ten-digit numbers with India's code 91 in front.
                Return String.Join(",", numbers.Select(Function(n) id & ":" & If(n.Length = 10, "91" & n, n)))
        End Select
    End Function

    Private Function SendMail(ByVal host As String, ByVal toAddr As String, ByVal from As String, ByVal subject As String, ByVal message As String) As String
        ' No mail reaches the reserved .invalid domain (RFC 2606): such a recipient is refused.
        If Not toAddr.Contains("@") OrElse toAddr.EndsWith(".invalid", StringComparison.OrdinalIgnoreCase) Then Return "Message could not be sent: invalid recipient"
        SyncLock gate
            WriteOutbox("MAIL", "Kind: MAIL" & vbLf & "Host: " & host & vbLf & "To: " & toAddr & vbLf & "From: " & from & vbLf &
                "Subject: " & subject & vbLf, message)
        End SyncLock
        Return "Message has been sent"
    End Function

    ' One file per message: header lines, then "Text:" and the message as sent. Call inside SyncLock gate.
    Private Function WriteOutbox(ByVal kind As String, ByVal header As String, ByVal text As String) As Integer
        seq += 1
        Dim now As Date = Date.Now
        File.WriteAllText(Path.Combine(outbox, now.ToString("yyyyMMdd-HHmmss-fff") & "-" & seq.ToString("D4") & "-" & kind & ".txt"),
            header & "Time: " & now.ToString("yyyy-MM-dd HH:mm:ss") & vbLf & "Text:" & vbLf & text)
        Return seq
    End Function

End Module
