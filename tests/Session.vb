''' <summary>
''' The program as a user starts it: frmLogin (the startup form) is shown, the seeded administrator
''' logs in and MainMenu opens; then Utilities > Patch runs once, as after any installation. Every
''' test that needs the program calls Session.Start first.
''' </summary>
Public Module Session

    ''' <summary>The program's default form instances (My.Forms), as its own code reaches them.</summary>
    Friend ReadOnly Property Forms As Global.MembershipManagement.My.MyProject.MyForms
        Get
            Return Global.MembershipManagement.My.MyProject.Forms
        End Get
    End Property

    Private started As Boolean
    Public LoginMessages, PatchMessages As List(Of String)

    Public Sub Start()
        If started Then Return
        Ui.Run(Sub()
                   Forms.frmLogin.Show()
                   Ui.Pump()
                   Forms.frmLogin.txtUserName.Text = "admin"
                   Forms.frmLogin.txtPassword.Text = "admin"
                   Forms.frmLogin.btnOk.PerformClick()
                   Ui.Pump()
                   LoginMessages = Ui.Messages.ToList()
               End Sub)
        Ui.Run(Sub()
                   Forms.MainMenu.mnuPatch.PerformClick()
                   Forms.frmPatch.btnPatch.PerformClick()
                   PatchMessages = Ui.Messages.ToList()
                   Forms.frmPatch.Close()
               End Sub)
        started = True
    End Sub

    ''' <summary>
    ''' Opens the purchased SMS option for the test's body only: the Registry value MainMenu compares
    ''' with (copied from MainMenu.vb, not decoded), then the value as it was.
    ''' </summary>
    Public Sub WithSmsGate(ByVal body As Action)
        Dim seeded As String = Nothing
        Ui.Run(Sub()
                   seeded = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
                   setRegistry("SMS_OPTION_IN_MEMBERSHIP", "‹‰Œ|")
                   activateMainMenu()
               End Sub)
        Try
            Ui.Run(body)
        Finally
            Ui.Run(Sub()
                       setRegistry("SMS_OPTION_IN_MEMBERSHIP", seeded)
                       activateMainMenu()
                   End Sub)
        End Try
    End Sub

    ''' <summary>What MainMenu does each time it gets the focus back.</summary>
    Private Sub activateMainMenu()
        Forms.MainMenu.GetType().GetMethod("MainMenu_Activated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Forms.MainMenu, {Forms.MainMenu, EventArgs.Empty})
    End Sub

End Module
