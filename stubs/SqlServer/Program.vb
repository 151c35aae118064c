' Stands in for Microsoft SQL Server: starts the TDS listener on 127.0.0.1 (port 1433, or SQLSTANDIN_PORT),
' or, with --script FILE [--database DB], runs a T-SQL file like sqlcmd -i and exits with its code.
Module Program
    Function Main(args As String()) As Integer
        If args.Length >= 2 AndAlso args(0) = "--script" Then
            Dim i = Array.IndexOf(args, "--database")
            Return ScriptRunner.Run(args(1), If(i > 0 AndAlso i + 1 < args.Length, args(i + 1), "master"))
        End If
        Dim port = CInt(If(Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"), "1433"))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim t As New Thread(AddressOf New TdsConnection(client).Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Function
End Module
