Public Class StartTests

    <Fact>
    Public Sub CommandLineGivesServerAccountAndKeyType()
        Assert.Equal("127.0.0.1", getLoginAccountsServerName(Command()))
        Assert.Equal("1", getLoginAccountsId("127.0.0.1,1,3"))
        Assert.Equal(3, getKeyType("127.0.0.1,1,3"))
        Assert.Equal(0, getKeyType("127.0.0.1"))
        Assert.ThrowsAny(Of InvalidCastException)(Function() getKeyType("SRV,1,x"))
    End Sub

    <Fact>
    Public Sub LoginShowsTheMainWindowAndPatchRunsClean()
        Session.Start()
        Ui.Run(Sub()
                   Assert.True(Forms.MainMenu.Visible, String.Join("|", Session.LoginMessages))
                   Assert.StartsWith("Membership Management - " & gCompanyName, Forms.MainMenu.Text)
                   Assert.Equal(Date.Today.ToString("dd/MMM/yyyy"), Forms.MainMenu.stripDate.Text)
                   Assert.Equal(New List(Of String) From {"Patch execution completed Successfully"}, Session.PatchMessages)
                   ' A second run finds everything in place.
                   Forms.MainMenu.mnuPatch.PerformClick()
                   Forms.frmPatch.btnPatch.PerformClick()
                   Assert.Equal("Patch execution completed Successfully", Ui.Messages.Single())
                   Assert.Equal("", Forms.frmPatch.RtbMessage.Text)
                   Forms.frmPatch.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Session.Start()
        Ui.Run(Sub()
                   Dim login As New frmLogin
                   login.Show()
                   login.txtUserName.Text = "admin"
                   login.txtPassword.Text = "wrong"
                   login.btnOk.PerformClick()
                   Assert.Equal("Invalid User Name or Password", Ui.Messages.Single())
                   Assert.True(login.Visible)
                   login.Dispose()
               End Sub)
    End Sub

End Class
