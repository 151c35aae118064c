''' <summary>
''' Runs the tests with xunit's console runner inside this process, so that the program's code reads
''' this process's command line (the first argument, "server,accountId,keyType") as it reads its own.
''' Further arguments go to the runner.
''' </summary>
Module Runner

    Function Main(ByVal args() As String) As Integer
        Dim here As String = IO.Path.GetDirectoryName(GetType(Runner).Assembly.Location)
        Dim runnerArgs As New List(Of String) From {GetType(Runner).Assembly.Location, "-noappdomain", "-noshadow"}
        runnerArgs.AddRange(args.Skip(1))
        ' Exit at once when the runner is done: the forms' thread and its windows are not waited for.
        Environment.Exit(AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(here, "xunit.console.exe"), runnerArgs.ToArray()))
        Return 0
    End Function

End Module
