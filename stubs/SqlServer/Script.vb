' Stands in for Microsoft SQL Server: sqlcmd -i. Runs a T-SQL file batch by batch (batches end at GO lines)
' through the engine, prints messages to stdout and errors to stderr.
Public Module ScriptRunner
    ''' <summary>Returns 0 when every batch ran without error, else 1.</summary>
    Public Function Run(path As String, database As String) As Integer
        Dim ok = True
        Dim session As SqlSession
        Try
            session = New SqlSession(database)
        Catch e As Exception
            Console.Error.WriteLine(e.Message)
            Return 1
        End Try
        Dim batch As New Text.StringBuilder
        Dim lineNo = 0, start = 1
        Dim lines = IO.File.ReadAllLines(path).ToList()
        lines.Add("GO")
        For Each line In lines
            lineNo += 1
            Dim m = Text.RegularExpressions.Regex.Match(line, "^\s*GO\s*(\d*)\s*(--.*)?$", Text.RegularExpressions.RegexOptions.IgnoreCase)
            If Not m.Success Then
                batch.AppendLine(line)
                Continue For
            End If
            Dim times = If(m.Groups(1).Value = "", 1, CInt(m.Groups(1).Value))
            If batch.ToString().Trim() <> "" Then
                For i = 1 To times
                    For Each r In session.ExecuteBatch(batch.ToString(), New List(Of SqlParam))
                        If r.ErrorNumber <> 0 Then
                            ok = False
                            Console.Error.WriteLine($"Msg {r.ErrorNumber}, Level {r.ErrorSeverity}, State {r.ErrorState}, {IO.Path.GetFileName(path)} batch at line {start}: {r.ErrorMessage}")
                        ElseIf r.ErrorMessage IsNot Nothing Then
                            Console.WriteLine(r.ErrorMessage)
                        End If
                    Next
                Next
            End If
            batch.Clear()
            start = lineNo + 1
        Next
        session.Close()
        Return If(ok, 0, 1)
    End Function
End Module
