''' <summary>
''' Tests for the program's startup: parsing the comma-separated start argument, logging in to the
''' main window, running the database patch over every registered year, and refusing a bad password.
''' Each UI check runs inside Ui.Run on the forms' thread, and message box texts are read from
''' Ui.Messages, which that module clears whenever a Run begins.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub CommandLineGivesServerAccountAndKeyType()
        Assert.Equal("127.0.0.1", getLoginAccountsServerName(Command()))
        Assert.Equal("1", getLoginAccountsId("127.0.0.1,1,3"))
        Assert.Equal(3, getKeyType("127.0.0.1,1,3"))
        ' With no key type field the result is 0, while a non-numeric one like "x" raises
        ' InvalidCastException.
        Assert.Equal(0, getKeyType("127.0.0.1"))
        Assert.ThrowsAny(Of InvalidCastException)(Function() getKeyType("SRV,1,x"))
    End Sub

    <Fact>
    Public Sub LoginShowsTheMainWindowAndPatchRunsClean()
        Session.Start()
        Ui.Run(Sub()
                   ' If the window is hidden, the joined login messages become the failure text.
                   Assert.True(Forms.MainMenu.Visible, String.Join("|", Session.LoginMessages))
                   Assert.StartsWith("Membership Management - " & gCompanyName, Forms.MainMenu.Text)
                   ' The expected date uses the culture that Ui.Run sets on the forms' thread.
                   Assert.Equal(Date.Today.ToString("dd/MMM/yyyy"), Forms.MainMenu.stripDate.Text)
                   Assert.Equal(New List(Of String) From {"Patch execution completed Successfully"}, Session.PatchMessages)
                   ' A second run finds everything in place.
                   Forms.MainMenu.mnuPatch.PerformClick()
                   Forms.frmPatch.btnPatch.PerformClick()
                   ' Single() needs exactly one box in this Run, so the rerun must have shown no
                   ' other messages.
                   Assert.Equal("Patch execution completed Successfully", Ui.Messages.Single())
                   Assert.Equal("", Forms.frmPatch.RtbMessage.Text)
                   Forms.frmPatch.Close()
               End Sub)
        ' Two more years' databases, made from the base script, are patched in one run with the first.
        Dim root = IO.Path.Combine(Application.StartupPath, "..", "..", "..", "..")
        Dim script = IO.Path.Combine(IO.Path.GetTempPath(), "year.sql")
        Dim years = {"MEMBERSHIP2027", "MEMBERSHIP2028"}
        For Each db In years
            ' The leading DROP lets a rerun of the test rebuild each year database from scratch.
            IO.File.WriteAllText(script, "DROP DATABASE IF EXISTS " & db & vbLf & "GO" & vbLf &
                                 IO.File.ReadAllText(IO.Path.Combine(root, "src", "Database", "02-year.sql")).Replace("MEMBERSHIP2026", db))
            ' WaitForExit makes sure each database exists before the patch run below reaches it.
            Diagnostics.Process.Start("dotnet", IO.Path.Combine(root, "stubs", "SqlServer", "bin", "Release", "net10.0", "SqlServer.dll") & " --script " & script).WaitForExit()
        Next
        Ui.Run(Sub()
                   ' Registering the two years in FinancialYear is what makes the patch visit
                   ' their databases; the Finally block removes them so later tests see only year
                   ' 1.
                   Dim cmd As New SqlClient.SqlCommand("INSERT INTO FinancialYear(FinancialYearId, FinancialYear, DatabaseName) VALUES(2, '2027-2028', 'MEMBERSHIP2027'), (3, '2028-2029', 'MEMBERSHIP2028')", conReg)
                   cmd.ExecuteNonQuery()
                   Try
                       Forms.MainMenu.mnuPatch.PerformClick()
                       Forms.frmPatch.btnPatch.PerformClick()
                       ' Joining both values shows the message and any patch output together on
                       ' failure; an empty text box means no step reported an error.
                       Assert.Equal("Patch execution completed Successfully|", Ui.Messages.Single() & "|" & Forms.frmPatch.RtbMessage.Text)
                       Forms.frmPatch.Close()
                       For Each db In years
                           Using con As New SqlClient.SqlConnection(conMember.ConnectionString.Replace("MEMBERSHIP2026", db))
                               con.Open()
                               Dim providers = getDataTable("SELECT SMSProviderId FROM SMSProvideMaster ORDER BY 1", con, Nothing)
                               ' The database name prefix tells which year failed.
                               Assert.Equal(db & ":1,2,3,4", db & ":" & String.Join(",", providers.Rows.Cast(Of DataRow).Select(Function(r) r(0))))
                           End Using
                       Next
                       ' A column change that the data does not fit (a member with no name) is reported.
                       Using con As New SqlClient.SqlConnection(conMember.ConnectionString.Replace("MEMBERSHIP2026", years(1)))
                           con.Open()
                           Call New SqlClient.SqlCommand("ALTER TABLE Member ALTER COLUMN MemberName varchar(100) NULL; INSERT INTO Member(MemberId,FeesCategoryId) VALUES(1,1)", con).ExecuteNonQuery()
                       End Using
                       Forms.MainMenu.mnuPatch.PerformClick()
                       Forms.frmPatch.btnPatch.PerformClick()
                       ' Last() is used because the failing run may show other boxes before the
                       ' summary.
                       Assert.Equal("Some Problems in Patch execution", Ui.Messages.Last())
                       Forms.frmPatch.Close()
                   Finally
                       cmd.CommandText = "DELETE FROM FinancialYear WHERE FinancialYearId > 1"
                       cmd.ExecuteNonQuery()
                   End Try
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
                   ' The login form stays open after the refusal.
                   Assert.True(login.Visible)
                   login.Dispose()
               End Sub)
    End Sub

End Class
