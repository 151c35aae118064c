''' <summary>
''' UI-level tests that drive the main menu of a running session and check the results outside the
''' forms: a log file written by a launched program, message texts, files written to disk, registry
''' values and database parameters. Each test calls Session.Start first. Form work runs inside
''' Ui.Run or Go, and later assertions read Ui.Messages. The settings test restores the defaults it
''' changed in a Finally block, so later tests see the original captions, flags and member type.
''' </summary>
Public Class UtilitiesTests

    <Fact>
    Public Sub AccountsStartsTheAccountsProgramWithTheProgramsArguments()
        Session.Start()
        Dim log As String = IO.Path.Combine(Application.StartupPath, "Accounts.log")
        ' Deleting any old log first means the wait loop below can only succeed on a log written
        ' by this run.
        IO.File.Delete(log)
        Ui.Run(Sub()
                   Forms.MainMenu.mnuAccounts.PerformClick()
                   Assert.Empty(Ui.Messages)
               End Sub)
        ' Polls up to 100 times at 100 ms each, so it waits at most about 10 seconds for the log
        ' to appear.
        For i = 1 To 100
            If IO.File.Exists(log) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' Kills the launched process by command-line match and waits, so the log is complete
        ' before it is read.
        Process.Start("pkill", "-f Accounts.exe").WaitForExit()
        Dim expected As String = String.Join(",", "127.0.0.1", "1", "1", "1", Date.Today.ToString("dd/MMM/yyyy"), "1")
        ' Trailing whitespace is trimmed, so the log's last line must end with a tab followed by
        ' the comma-joined values, with today's date in dd/MMM/yyyy form.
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

    <Fact>
    Public Sub BackupWritesEachDatabaseIntoTheChosenFolderAndKeepsTheServerSettings()
        Session.Start()
        ' Ticks in the name give each run its own folder.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "st-backup-" & Now.Ticks)
        IO.Directory.CreateDirectory(folder)
        Go(Sub()
               Dim f = Screen(Of frmBackup)(Forms.MainMenu.mnuBackup)
               ' The folder list (DirListBox) is reached by reflection: the test build may see another DirListBox type.
               Dim dirs As Object = GetType(frmBackup).GetProperty("dirbackup", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)
               ' Late binding on Object sets Path. The next assertion expects txtlocation to
               ' follow the folder list.
               dirs.Path = folder
               Assert.Equal(folder, f.txtlocation.Text)
               ' The dialog handler is registered before cmdNewDir is clicked, because the click
               ' opens the dialog that types the new folder name.
               OnDialog(Of Form)(Sub(d)
                                     Descendants(d).OfType(Of TextBox).Single().Text = "st-new"
                                     Descendants(d).OfType(Of Button).First(Function(b) b.Text.Contains("OK")).PerformClick()
                                 End Sub)
               f.cmdNewDir.PerformClick()
               Assert.Equal(IO.Path.Combine(folder, "st-new"), f.txtlocation.Text)
               f.cmdsettings.PerformClick()
               ' Opening the settings panel is expected to resize the form to a height of 425.
               Assert.Equal(425, f.Height)
               ' Four saves in turn: both fields empty, then drive "D" with no server name, then
               ' after reload. They are expected to yield, in order, the first three messages
               ' asserted below.
               f.txtServerBackup.Text = ""
               f.txtservername.Text = ""
               f.cmdSave.PerformClick()
               f.txtServerBackup.Text = "D"
               f.cmdSave.PerformClick()
               f.cmdReload.PerformClick()
               f.cmdSave.PerformClick()
               ' Clearing the drive and reopening settings must bring back the saved "D", which
               ' shows the value came from storage.
               f.txtServerBackup.Text = ""
               f.cmdsettings.PerformClick()
               Assert.Equal({"D", Net.Dns.GetHostName().ToUpper()}, {f.txtServerBackup.Text, f.txtservername.Text})
               Assert.Equal(Net.Dns.GetHostName().ToUpper(), getRegistry("SERVERCOMPUTERNAME"))
               f.cmdBackup.PerformClick()
               Assert.Equal({"Set Temporary Backup Drive in Server Computer", "Set Server Name", "Settings Saved", "Backup Completed Sucessfully "}, Ui.Messages.ToArray())
           End Sub)
        Dim year As String = getDataTable("SELECT DatabaseName FROM FinancialYear", conReg, Nothing).Rows(0)(0)
        ' Sorting by name length gives a fixed order for comparing the two backup file names.
        Assert.Equal({"MEMBERSHIP.bak", year & ".bak"}, IO.Directory.GetFiles(IO.Path.Combine(folder, "st-new")).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n.Length).ToArray())
        IO.Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SettingsSaveCaptionsFlagsSenderCodeAndTheProgrammersTypeOfMembers()
        Session.Start()
        ' Finally puts the settings back even when an assertion fails.
        Try
            Go(Sub()
                   Dim f = Screen(Of frmFormSettings)(Forms.MainMenu.mnuFormSettings)
                   Assert.Equal(3, f.TabSettings.TabCount)
                   ' The sender code box stays disabled until the include checkbox is ticked.
                   Assert.False(f.txtSenderCode.Enabled)
                   f.chkIncludeSenderCode.Checked = True
                   Assert.True(f.txtSenderCode.Enabled)
                   f.txtSenderCode.Text = "ASSOC"
                   f.cmbSenderPosition.SelectedIndex = 1
                   f.txtInfo1.Text = "Ward"
                   f.chkInfo5.Checked = True
                   f.btnSave.PerformClick()
                   Assert.Equal("Settings Saved", Ui.Messages.Single())
                   ' Selected index 1 is expected to be stored as "Bottom", and the member type as
                   ' "I".
                   Assert.Equal({"1", "ASSOC", "Bottom", "1", "5", "I"}, {"INCLUDE_SENDER_CODE", "SENDER_CODE", "SENDER_POSITION", "IND_DEFAULT_SALUTID", "ORG_DEFAULT_SALUTID", "TYPE_OF_MEMBERS"}.Select(Function(n) CStr(getParams(n, conMember, Nothing))))
                   Assert.Equal({"Ward", "TRUE"}, {getRegistry("INFORMATION1CAPTION"), getRegistry("SHOW_INFO5_IN_SELECTWINDOW")})
                   ' Invokes the private Activated handler by reflection so the menu re-reads the
                   ' saved caption.
                   Forms.MainMenu.GetType().GetMethod("MainMenu_Activated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Forms.MainMenu, {Forms.MainMenu, EventArgs.Empty})
                   Assert.Equal("Ward", Forms.MainMenu.mnuInformation1.Text)
                   ' The programmer also chooses individuals or organisations; Member then opens the organisation form.
                   gIsProgrammer = True
                   ' The form is reopened so it is built with gIsProgrammer set and shows the
                   ' fourth tab.
                   f = Screen(Of frmFormSettings)(Forms.MainMenu.mnuFormSettings)
                   Assert.Equal(4, f.TabSettings.TabCount)
                   f.OptOrganizations.Checked = True
                   f.btnSave.PerformClick()
                   Assert.Equal("O", getParams("TYPE_OF_MEMBERS", conMember, Nothing))
                   Assert.IsType(Of frmOrganization)(Screen(Of Form)(Forms.MainMenu.mnuMember))
               End Sub)
        Finally
            Go(Sub()
                   Dim f = Screen(Of frmFormSettings)(Forms.MainMenu.mnuFormSettings)
                   f.OptIndividuals.Checked = True
                   f.chkIncludeSenderCode.Checked = False
                   f.txtSenderCode.Text = ""
                   f.cmbSenderPosition.SelectedIndex = 0
                   f.txtInfo1.Text = "Information 1"
                   f.chkInfo5.Checked = False
                   f.btnSave.PerformClick()
                   f.Close()
                   ' Clears the global programmer flag so later tests start in normal mode.
                   gIsProgrammer = False
               End Sub)
        End Try
    End Sub

End Class
