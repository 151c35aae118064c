''' <summary>
''' The startup form. The server comes from the command line ("server,accountId,keyType"); the user
''' signs in against Users and picks the financial year and the working date. OK opens the year's
''' database, sets the globals and shows MainMenu; closing this form ends the program.
''' </summary>
Public Class frmLogin

    Private Const cnstformCaption As String = "Login"
    ''' <summary>Users.UserGroupId of the programmer's login, which may switch the kind of members.</summary>
    Private Const programmerGroupId As Integer = 99

    ''' <summary>
    ''' Both conReg and conCompany are set to the MEMBERSHIP database, where the financial years and
    ''' users are read. conMember is set only on OK, to the chosen year's DatabaseName.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            ' The server and the account id are both parsed from the same command-line text.
            ' lblServer shows the server the login will use.
            gServerName = getLoginAccountsServerName(Command())
            gcnstAccountId = getLoginAccountsId(Command())
            lblServer.Text = "Server : " & gServerName
            setConnection("MEMBERSHIP", conReg)
            setConnection("MEMBERSHIP", conCompany)
            ' Years are listed newest first. Binding a non-empty table selects its first row, so
            ' the latest year is the default. An empty table leaves SelectedIndex at -1, which
            ' isValidLogin rejects.
            cboFinancialYear.DataSource = getDataTable("SELECT FinancialYearId, DatabaseName FROM FinancialYear ORDER BY FinancialYearId DESC", conReg)
            cboFinancialYear.ValueMember = "FinancialYearId"
            cboFinancialYear.DisplayMember = "DatabaseName"
            ' The working date defaults to the server's date, not this machine's clock.
            dtpDate.Value = CDate(getServerDate())
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, with focus on that field. On success,
    ''' gLoginUserId and gIsProgrammer come from the first matching Users row.
    ''' </summary>
    Private Function isValidLogin() As Boolean
        Dim dtUser As New DataTable
        If txtUserName.Text.Trim = "" Then
            uMsgE("Enter User Name")
            txtUserName.Focus()
            Return False
        ElseIf cboFinancialYear.SelectedIndex = -1 Then
            uMsgE("Select Financial Year")
            cboFinancialYear.Focus()
            Return False
        End If
        ' The user name is trimmed but the password is sent as typed, so spaces around a password
        ' count.
        Using cmd As New SqlClient.SqlCommand("SELECT UserId, UserGroupId FROM Users WHERE Name=@Name AND Password=@Password", conReg)
            cmd.Parameters.AddWithValue("@Name", txtUserName.Text.Trim)
            cmd.Parameters.AddWithValue("@Password", txtPassword.Text)
            Using da As New SqlClient.SqlDataAdapter(cmd)
                da.Fill(dtUser)
            End Using
        End Using
        If dtUser.Rows.Count = 0 Then
            uMsgE("Invalid User Name or Password")
            ' Only the password is cleared, so the user name stays for the next try.
            txtPassword.Clear()
            txtPassword.Focus()
            Return False
        End If
        gLoginUserId = dtUser.Rows(0)("UserId")
        gIsProgrammer = (dtUser.Rows(0)("UserGroupId") = programmerGroupId)
        Return True
    End Function

    ''' <summary>
    ''' Returns the registry caption for information field n, or a fallback when it is empty.
    ''' Example: n=4 with an empty INFORMATION4CAPTION gives "Information4".
    ''' </summary>
    Private Function caption(ByVal n As Integer) As String
        caption = getRegistry("INFORMATION" & n & "CAPTION")
        If String.IsNullOrEmpty(caption) Then caption = "Information" & n
    End Function

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If isValidLogin() Then
                gcnstfinancialYearId = cboFinancialYear.SelectedValue
                ' SelectedItem is a DataRowView of the bound table, so the database name comes
                ' from its DatabaseName column.
                setConnection(CType(cboFinancialYear.SelectedItem, DataRowView)("DatabaseName"), conMember)
                gTranDate = dtpDate.Value.Date
                gCompanyName = getRegistry("COMPANYNAME")
                gAddress1 = getRegistry("ADDRESS")
                gPlace = getRegistry("PLACE")
                gPhone = getRegistry("PHONE")
                gInfo1Caption = caption(1) : gInfo2Caption = caption(2) : gInfo3Caption = caption(3)
                gInfo4Caption = caption(4) : gInfo5Caption = caption(5) : gInfo6Caption = caption(6)
                gInfo7Caption = caption(7) : gInfo8Caption = caption(8) : gInfo9Caption = caption(9)
                ' An exception in CBool goes to the Catch after the earlier globals are already
                ' set, and MainMenu is not shown.
                gShowInfo4 = CBool(getRegistry("SHOW_INFO4_IN_SELECTWINDOW"))
                gShowInfo5 = CBool(getRegistry("SHOW_INFO5_IN_SELECTWINDOW"))
                gShowInfo6 = CBool(getRegistry("SHOW_INFO6_IN_SELECTWINDOW"))
                ' The form is hidden, not closed, because closing it ends the program.
                Me.Hide()
                MainMenu.Show()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            nextControlOnKeyDown(e, Me)
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
