Public Class UtilitiesTests

    <Fact>
    Public Sub AccountsStartsTheAccountsProgramWithTheProgramsArguments()
        Session.Start()
        Dim log As String = IO.Path.Combine(Application.StartupPath, "Accounts.log")
        IO.File.Delete(log)
        Ui.Run(Sub()
                   Forms.MainMenu.mnuAccounts.PerformClick()
                   Assert.Empty(Ui.Messages)
               End Sub)
        For i = 1 To 100
            If IO.File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Process.Start("pkill", "-f Accounts.exe").WaitForExit()
        Dim expected As String = String.Join(",", "127.0.0.1", "1", "1", "1", Date.Today.ToString("dd/MMM/yyyy"), "1")
        Assert.EndsWith(vbTab & expected, IO.File.ReadAllText(log).TrimEnd())
    End Sub

    <Fact>
    Public Sub ExitAsksAndNoKeepsTheProgramOpen()
        Session.Start()
        Ui.Run(Sub()
                   Forms.MainMenu.mnuExit.PerformClick()
                   Forms.MainMenu.Close()
                   Assert.Equal({"Are you sure to exit?", "Are you sure to exit?"}, Ui.Messages)
                   Assert.True(Forms.MainMenu.Visible)
               End Sub, DialogResult.No)
    End Sub

End Class
