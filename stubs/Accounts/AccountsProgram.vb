' Stands in for Accounts.exe, the accounts program Fees > Accounts starts (MainMenu.mnuAccounts_Click):
' appends the arguments it was started with to Accounts.log beside the exe and lists them in a window.
Module AccountsProgram

    Sub Main()
        Dim args() As String = Environment.GetCommandLineArgs().Skip(1).ToArray()
        Dim exeDir As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        File.AppendAllText(Path.Combine(exeDir, "Accounts.log"), Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & String.Join(" ", args) & Environment.NewLine)

        Dim frm As New Form With {.Text = "Accounts", .Width = 420, .Height = 260, .StartPosition = FormStartPosition.CenterScreen}
        Dim lst As New ListBox With {.Dock = DockStyle.Fill}
        lst.Items.AddRange(args)
        frm.Controls.Add(lst)
        frm.Controls.Add(New Label With {.Dock = DockStyle.Top, .Text = "Started with " & args.Length & " argument(s):"})
        Application.Run(frm)
    End Sub

End Module
