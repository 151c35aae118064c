''' <summary>What the SMS tests share: the gate, an active gateway account, the gateway's outbox and the LogSMS log.</summary>
Friend Module Sms

    ''' <summary>The SMS password Patch seeds (copied from frmPatch.vb, not decoded).</summary>
    Public Const SeededSmsPassword As String = "˜"

    ''' <summary>Go, with the SMS option opened for the body only.</summary>
    Sub Gated(ByVal body As Action, ByVal ParamArray answers() As DialogResult)
        ' The gate is open only while Go runs body; the answers are handed to Go unchanged, and
        ' tests pass them where a screen asks a question.
        Session.WithSmsGate(Sub() Go(body, answers))
    End Sub

    ''' <summary>
    ''' Setup: makes a new active LM4 account (460/450, 160/153) whose key is its password, the
    ''' gateway's account, so its credits start full (100).
    ''' </summary>
    Sub Account(ByVal key As String)
        ' Every active account is made inactive first, so the new row is the only one with 'A'.
        Sql("UPDATE SMSPackUserDetails SET IsActive='I' WHERE IsActive='A'")
        ' UserPackId gets no value here. The values fill, in order: provider 4, the user name and
        ' password (both key), sender TESTER, 'A', message length 460, limit 450, single SMS 160,
        ' segment 153 and no country code. EasySmsRefusesLongTexts relies on the 450 limit.
        AddRow("SMSPackUserDetails", "UserPackId,SMSProviderId,SMSLoginUserName,SMSLoginPassword,SenderID,IsActive,MessageMaxLength,MessageMaxLengthLimit,SMSMaxLength,SMSSegmentMaxLength,IncludeCountryCode",
               4, key, key, "TESTER", "A", 460, 450, 160, 153, "N")
    End Sub

    ''' <summary>The messages the gateway accepted in this run for an account, or mails to an address, oldest first.</summary>
    Function Outbox(ByVal account As String) As List(Of String)
        ' The outbox lies four folders above the startup folder, under .run.
        Dim folder = IO.Path.Combine(Application.StartupPath, "..", "..", "..", "..", ".run", "outbox")
        ' Only files written since this process started count, so messages from earlier runs are
        ' ignored. The files are ordered by name, and a match needs the line break after the
        ' account, so st-fc does not also match an account whose name merely starts with st-fc.
        Return IO.Directory.GetFiles(folder).Where(Function(f) IO.File.GetLastWriteTime(f) >= Process.GetCurrentProcess().StartTime).OrderBy(Function(f) f).Select(Function(f) IO.File.ReadAllText(f)).
            Where(Function(t) t.Contains("Account: " & account & vbLf) OrElse t.Contains("To: " & account & vbLf)).ToList()
    End Function

    ''' <summary>The SMS the gateway accepted in this run for an account, as "numbers|text", oldest first.</summary>
    Function Sent(ByVal account As String) As List(Of String)
        ' The number comes from the sixth line after its 9-character label, and the text comes
        ' after "Text:" and its line break. For example, "Numbers: 9876543210" yields 9876543210,
        ' and "Text:" followed by a line break and "Hi" yields Hi.
        Return Outbox(account).Select(Function(m) m.Split(CChar(vbLf))(5).Substring(9) & "|" & m.Substring(m.IndexOf("Text:") + 6)).ToList()
    End Function

    ''' <summary>The sender address and code that Settings stores once the address is validated; "" clears them.</summary>
    Sub MailSender(ByVal address As String, ByVal code As String)
        ' Tests write both values to state a validated sender and reset them to "" in Finally
        ' blocks, so a later test does not start with a sender already validated.
        setParams("USER_EMAIL_ID", address, conMember, Nothing)
        setParams("EMAIL_VALIDATION_CODE", code, conMember, Nothing)
    End Sub

    ''' <summary>Answers the SMS login the screens ask before sending with the seeded password.</summary>
    Sub SmsLogin()
        ' The handler is registered before the click that shows the login dialog: it types the
        ' password and presses OK.
        OnDialog(Of frmSMSUserLoginvb)(Sub(f)
                                           f.txtPassword.Text = SeededSmsPassword
                                           f.btnOk.PerformClick()
                                       End Sub)
    End Sub

    ''' <summary>Setup: a member's preferred mobile with the country code 91, as Registration stores it.</summary>
    Sub Mobile(ByVal memberId As Integer, ByVal number As String)
        ' Sent shows these numbers with the 91 prefix, so 9876511111 is read back as 919876511111.
        Sql("INSERT INTO MemberMob(MemberId,SlNo,CountryCode,MobNo,PrefredMob) VALUES(@p0,1,'91',@p1,'Y')", memberId, number)
    End Sub

    ''' <summary>Setup: members in an area, each with a preferred mobile (none where Nothing); gives back their ids.</summary>
    Function Members(ByVal area As Integer, ByVal columns As String, ByVal ParamArray rows()() As Object) As List(Of Integer)
        Dim ids As New List(Of Integer)
        For Each r In rows
            ' Each row is: name, mobile or Nothing, then values for the extra columns. columns
            ' must begin with a comma when it is not empty; for example, ",TypeOfMember" with {"ST
            ' CLUB", Nothing, "O"} sets TypeOfMember to O and adds no mobile.
            ids.Add(AddRow("Member", "MemberId,MemberName,FeesCategoryId,AreaId" & columns, {r(0), CObj(1), CObj(area)}.Concat(r.Skip(2)).ToArray()))
            ' Rows whose mobile is Nothing get no MemberMob row, and such members receive no SMS.
            If r(1) IsNot Nothing Then Mobile(ids.Last, r(1))
        Next
        Return ids
    End Function

    ''' <summary>Ticks every row of a report grid as a click on its box does (the row's name cell current).</summary>
    Sub TickRows(ByVal grid As DataGridView)
        ' The grid is made the form's active control before any row is touched.
        grid.FindForm().ActiveControl = grid
        For Each r As DataGridViewRow In grid.Rows
            grid.CurrentCell = r.Cells(3)
            ' The box's value is set before the click is raised, so the click handler sees the row
            ' already ticked.
            r.Cells(0).Value = True
            Raise(grid, "OnCellContentClick", New DataGridViewCellEventArgs(0, r.Index))
        Next
    End Sub

    ''' <summary>A screen's own SMS format editor: a block format of the ticked contents and the texts (Text 1, Content ...).</summary>
    Sub BlockFormat(ByVal f As Form, ByVal name As String, ByVal contents() As String, ByVal ParamArray texts() As String)
        ' The lookup searches every nested control by name, and Single throws if a name is missing
        ' or occurs twice.
        Dim c = Function(n As String) f.Controls.Find(n, True).Single()
        Dim strip = CType(c("ToolStrip1"), ToolStrip)
        ' Raising ItemClicked for the strip's first item is how the format editor is opened.
        Raise(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(strip.Items(0)))
        c("ddlSMSFormat").Text = name
        For i = 0 To texts.Length - 1
            ' Texts fill txtFormat1, txtFormat2 and so on in order, and an empty text leaves its
            ' field empty, as the misc receipt test does for Text 1.
            c("txtFormat" & (i + 1)).Text = texts(i)
        Next
        Dim list = CType(c("chkContents"), CheckedListBox)
        For Each item In contents
            ' An item that is not in the list gives index -1, and SetItemChecked then throws.
            list.SetItemChecked(list.Items.IndexOf(item), True)
        Next
        ' The ticked contents are added to the format, the format is saved, and Back leaves the
        ' editor, in this order.
        CType(c("btnAddContents"), Button).PerformClick()
        CType(c("btnSaveSMSFormat"), Button).PerformClick()
        CType(c("btnBack"), Button).PerformClick()
        Dim send = CType(c("ddlSendSMSFormat"), ComboBox)
        f.ActiveControl = send
        ' The saved format is then picked by its exact name in the send combo, with that combo
        ' made active first.
        send.SelectedIndex = send.FindStringExact(name)
    End Sub

    ''' <summary>
    ''' Fees Collection, Misc receipts and Due list Summary leave their LogSMS file open after a send;
    ''' the next log opened in that second would clash, so the test waits for the next second.
    ''' </summary>
    Sub NextSecond()
        ' The sleep lands just past the next second's start: at .250 it sleeps 751 ms.
        Threading.Thread.Sleep(1001 - Now.Millisecond)
    End Sub

End Module

Public Class SmsTests

    ''' <summary>
    ''' Every field is overwritten, and the single and segment lengths are always reset to 160 and
    ''' 153, so a test that changes them does so after calling fill.
    ''' </summary>
    Private Shared Sub fill(ByVal f As frmSMSPackUserDetails, ByVal provider As Integer, ByVal user As String, ByVal pwd As String, ByVal confirm As String, ByVal sender As String, ByVal active As Boolean, ByVal maxLen As String)
        f.cmbSmsProvider.SelectedValue = provider
        f.txtUserName.Text = user
        f.txtPassword.Text = pwd
        f.txtConfirm.Text = confirm
        f.txtSenderId.Text = sender
        f.chkActive.Checked = active
        f.txtMsgMaxLen.Text = maxLen
        f.txtSingleSMSMaxlen.Text = "160"
        f.txtSMSSegmentMaxLen.Text = "153"
    End Sub

    ''' <summary>An account as stored: provider, password, sender, status, limit, country code; Nothing when none.</summary>
    Private Shared Function stored(ByVal user As String) As String
        ' strSQL turns the user name into the query's literal, and the columns come back in the
        ' order the stored format lists them.
        Dim t = getDataTable("SELECT SMSProviderId, SMSLoginPassword, SenderID, IsActive, MessageMaxLengthLimit, IncludeCountryCode FROM SMSPackUserDetails WHERE SMSLoginUserName=" & strSQL(user), conMember, Nothing)
        ' The first row's fields are joined with |; for example, 4|k1|TESTER|A|450|N. Nothing
        ' means no account has that user name.
        Return If(t.Rows.Count = 0, Nothing, String.Join("|", t.Rows(0).ItemArray))
    End Function

    <Fact>
    Public Sub PackUserDetailsAddsAccountsRefusesMistakesAndDeletesTheLoadedOne()
        Session.Start()
        Gated(Sub()
                  Dim f = Screen(Of frmSMSPackUserDetails)(Forms.MainMenu.mnuSMSPackUserDetails)
                  ' An empty form fails first on the provider, giving the first of the three
                  ' messages checked below.
                  f.btnSave.PerformClick()
                  fill(f, 4, "st-u1", "k1", "k2", "TESTER", True, "460")
                  f.btnSave.PerformClick()
                  f.txtConfirm.Text = "k1"
                  f.txtSMSSegmentMaxLen.Text = "170"
                  ' A segment of 170 is longer than the single SMS length of 160, which gives the
                  ' third message.
                  f.btnSave.PerformClick()
                  Assert.Equal({"Select SMS Provider", "Passwords mismatch", "Segment Max. Length should be less than Single SMS Max. Length"}, Ui.Messages)
                  f.txtSMSSegmentMaxLen.Text = "153"
                  f.btnSave.PerformClick()
                  ' The stored limit is 10 below the entered length: 460 gives 450, and further
                  ' down 300 gives 290.
                  Assert.Equal("4|k1|TESTER|A|450|N", stored("st-u1"))
                  fill(f, 9, "st-u1", "k5", "k5", "SND5", False, "300")
                  ' A user name that already exists is refused even though every other field
                  ' differs.
                  f.btnSave.PerformClick()
                  Assert.Equal(" 'st-u1' Already Exists", Ui.Messages.Last())
                  fill(f, 9, "st-u2", "k5", "k5", "SND5", False, "300")
                  f.btnSave.PerformClick()
                  ' An unchecked Active box is stored as 'I'.
                  Assert.Equal("9|k5|SND5|I|290|N", stored("st-u2"))
                  ' Load u2, then click u1's row: Delete takes the loaded account.
                  DoubleClickRow(f.dgvSmsPack, 3, "st-u2")
                  Assert.Equal("SMS Pack User Details [Edit]", f.Text)
                  ' Moving the current cell to st-u1's row does not change the account that Delete
                  ' takes.
                  f.dgvSmsPack.CurrentCell = f.dgvSmsPack(3, RowOf(f.dgvSmsPack, 3, "st-u1"))
                  f.btnDelete.PerformClick()
                  Assert.Equal("Are you sure you want to Delete  ' st-u2 ' ?", Ui.Messages.Last())
                  Assert.Null(stored("st-u2"))
                  Assert.NotNull(stored("st-u1"))
                  ' st-u1 is active, so its delete is denied; after Refresh the form is in New
                  ' mode, so that delete is denied too.
                  DoubleClickRow(f.dgvSmsPack, 3, "st-u1")
                  f.btnDelete.PerformClick()
                  f.btnRefresh.PerformClick()
                  f.btnDelete.PerformClick()
                  Assert.Equal({"Deletion denied for 'Active' status", "Deletion is not possible in 'New' Mode"}, Ui.Messages.Skip(Ui.Messages.Count - 2))
                  Assert.NotNull(stored("st-u1"))
              End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub SmsFormatSavesTextAndBlockFormatsEditsAndDeletes()
        Session.Start()
        Gated(Sub()
                  Dim f = Screen(Of FrmCustomFormat)(Forms.MainMenu.mnuSMSFormat)
                  ' Saving with no format name gives "Enter Format", which is also counted in
                  ' Ui.Errors.
                  f.btnSavFormat1.PerformClick()
                  Assert.Equal("Enter Format", Ui.Messages.Single())
                  f.cmbFormat.Text = "st Greeting"
                  f.txtCommonFormat.Text = "Dear , your dues are pending"
                  ' With the caret after "Dear", each tag is inserted at the caret with a space on
                  ' each side, and the caret moves past it: " {Name} " and then " {MembershipNo} "
                  ' give the text asserted next.
                  f.txtCommonFormat.SelectionStart = 4
                  f.tlSubName.PerformClick()
                  f.tlSubMembershipNo.PerformClick()
                  Assert.Equal("Dear {Name}  {MembershipNo}  , your dues are pending", f.txtCommonFormat.Text)
                  f.btnSavFormat1.PerformClick()
                  ' A text format is saved without a FormName, and gSelCustomFormatID then holds
                  ' its id.
                  Dim id As Integer = Sql("SELECT FormatId FROM CustomFormat WHERE FormatName='st Greeting' AND FormName IS NULL AND CustomContent='Dear {Name}  {MembershipNo}  , your dues are pending'")
                  Assert.Equal(id, CInt(gSelCustomFormatID))
                  ' A block format: texts and ticked contents.
                  f.tbSMSFormat.SelectedIndex = 1
                  f.cmbFormat.Text = "st Block"
                  f.txtFormat1.Text = "Hello"
                  f.txtFormat2.Text = "Meeting at 5 pm"
                  f.btnSavFormat1.PerformClick()
                  Assert.Equal(" Select contents to Save", Ui.Messages.Last())
                  For Each item In {"Text 1", "Content", "Name"}
                      f.chkContents.SetItemChecked(f.chkContents.Items.IndexOf(item), True)
                  Next
                  f.btnAddContents.PerformClick()
                  ' Text 1 contributes Hello, Content contributes the second text, and Name
                  ' contributes {Name}, in the order they were ticked.
                  Assert.Equal(" Hello Meeting at 5 pm {Name} ", f.txtCommonFormat.Text)
                  f.btnSavFormat1.PerformClick()
                  ' The three detail rows are ContentsId 1 (Hello) as item 1, ContentsId 2 (the
                  ' meeting text) as item 2, and ContentsId 11 (Name) as item 3.
                  Assert.Equal(3, CInt(Sql("SELECT COUNT(*) FROM CustomFormatDet D INNER JOIN CustomFormat C ON C.FormatId=D.FormatId WHERE C.FormatName='st Block' AND ((ContentsId=1 AND Contents='Hello' AND SlOrder=1) OR (ContentsId=2 AND Contents='Meeting at 5 pm' AND SlOrder=2) OR (ContentsId=11 AND SlOrder=3))")))
                  ' Edit the text format, then delete it.
                  f.tbSMSFormat.SelectedIndex = 0
                  ' Choosing an existing name puts the form into Edit mode, so the next save asks
                  ' to save changes.
                  f.cmbFormat.SelectedIndex = f.cmbFormat.FindStringExact("st Greeting")
                  Assert.Equal("Custom Format [Edit]", f.Text)
                  f.txtCommonFormat.Text = "Dear {Name}, see you"
                  f.btnSavFormat1.PerformClick()
                  Assert.Equal("Are you sure you want to Save Changes st Greeting?", Ui.Messages.Last())
                  Assert.Equal("Dear {Name}, see you", Sql("SELECT CustomContent FROM CustomFormat WHERE FormatName='st Greeting'"))
                  f.cmbFormat.SelectedIndex = f.cmbFormat.FindStringExact("st Greeting")
                  f.btnDeleteFormat1.PerformClick()
                  Assert.Equal("Are you sure you want to Delete st Greeting?", Ui.Messages.Last())
                  Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM CustomFormat WHERE FormatName='st Greeting'")))
                  ' The two validation messages are counted as errors; the save and delete
                  ' confirmations are not.
                  Assert.Equal({"Enter Format", " Select contents to Save"}, Ui.Errors)
              End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub EasySmsSendsToEachNumberLogsAndShowsTheFallenBalance()
        Session.Start()
        ' The start time is set one second early so that LogSMS files written at once are still
        ' counted.
        Dim since = Now.AddSeconds(-1)
        Gated(Sub()
                  Account("st-easy")
                  Dim f = Screen(Of frmEasySMS)(Forms.MainMenu.mnuEasySMS)
                  f.btnSend.PerformClick()
                  ' Five digits are refused as a mobile number, after the first click refused an
                  ' empty one.
                  f.txtMobileNo.Text = "12345"
                  f.txtMsg.Text = "Hi"
                  f.btnSend.PerformClick()
                  Assert.Equal({"Enter Mobile No.", "Invalid Mobile No."}, Ui.Messages)
                  ' The trailing comma adds no recipient, so two numbers are sent to.
                  f.txtMobileNo.Text = "9876543210,9876543211,"
                  f.txtMsg.Focus()
                  f.txtMsg.Text = "Meeting at 5 pm today"
                  ' The 21 characters fit one segment, and two numbers need two messages.
                  Assert.Equal({"21", "1", "2", "2"}, {f.lblMsgLength.Text, f.lblSMSCount.Text, f.lblSendingTo.Text, f.lblMsgCount.Text})
                  f.btnSend.PerformClick()
                  ' The send raises no message of its own, so the count stays at the two refusals.
                  Assert.Equal(2, Ui.Messages.Count)
                  Dim balance As String = Nothing
                  OnDialog(Of frmShowSMSBalance)(Sub(b) balance = b.lblProvider.Text & "|" & b.lblBalance.Text)
                  Raise(f.lnkSMSBal, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.lnkSMSBal.Links(0)))
                  ' Two one-segment messages took 2 of the 100 credits, leaving 98.
                  Assert.Equal("Provider : LM4  st-easy|Balance : 98", balance)
              End Sub)
        ' The outbox is read after the gate is closed again; the files are already written.
        Dim sent = Outbox("st-easy")
        Assert.Equal(2, sent.Count)
        Assert.Contains("Numbers: 9876543210" & vbLf & "Segments: 1", sent(0))
        Assert.Contains("Sender: TESTER", sent(0))
        Assert.EndsWith("Text:" & vbLf & "Meeting at 5 pm today", sent(1))
        Assert.Contains("Balance after: 98", sent(1))
        ' Only LogSMS files written since the test began are joined, and each number must have its
        ' own Send line.
        Dim log = String.Join(vbLf, IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "LogSMS")).Where(Function(l) IO.File.GetLastWriteTime(l) >= since).Select(Function(l) IO.File.ReadAllText(l)))
        Assert.Matches("9876543210 +Send +Meeting at 5 pm today", log)
        Assert.Matches("9876543211 +Send +Meeting at 5 pm today", log)
    End Sub

    <Fact>
    Public Sub EasySmsRefusesLongTextsAndStopsAtTheBalance()
        Session.Start()
        Gated(Sub()
                  Account("st-limit")
                  Dim f = Screen(Of frmEasySMS)(Forms.MainMenu.mnuEasySMS)
                  f.txtMobileNo.Text = "9876543210,9876543211"
                  f.txtMsg.Focus()
                  ' 451 characters exceed the account's limit of 450.
                  f.txtMsg.Text = New String("a"c, 451)
                  f.btnSend.PerformClick()
                  Assert.Equal("Length of some messages exceeds 450", Ui.Messages.Single())
                  ' 34 numbers of 3 segments (400 characters over 160: 153 each) want 102 of 100 credits.
                  f.txtMobileNo.Text = String.Join(",", Enumerable.Range(0, 34).Select(Function(i) CStr(9876500000L + i)))
                  f.txtMsg.Focus()
                  f.txtMsg.Text = New String("b"c, 400)
                  ' 400 characters need three segments of 153 (306 < 400 ≤ 459), and 34 numbers ×
                  ' 3 give 102 messages.
                  Assert.Equal({"3", "34", "102"}, {f.lblSMSCount.Text, f.lblSendingTo.Text, f.lblMsgCount.Text})
                  f.btnSend.PerformClick()
                  ' The answers are consumed in order: OK for the length message, No to the
                  ' balance question, then OK for "Message not send". Skip(1) drops the length
                  ' message.
                  Assert.Equal({"Your SMS balance is 100.You are attempting to send 102 messages.Do you want to continue ?", "Message not send"}, Ui.Messages.Skip(1))
                  ' Answering No sends nothing.
                  Assert.Empty(Outbox("st-limit"))
                  f.txtMobileNo.Text = String.Join(",", Enumerable.Range(0, 34).Select(Function(i) CStr(9876500000L + i)))
                  f.txtMsg.Focus()
                  f.txtMsg.Text = New String("b"c, 400)
                  f.btnSend.PerformClick()
                  ' The Yes answer goes to the same balance question, which is the fourth message;
                  ' sending then stops once the credits run short.
                  Assert.Equal(4, Ui.Messages.Count)
                  ' The next send counts from nothing: its one segment fits the 1 credit left.
                  f.txtMobileNo.Text = "9876543210"
                  f.txtMsg.Focus()
                  f.txtMsg.Text = "c"
                  f.btnSend.PerformClick()
                  ' No new message is raised, because one segment is within the balance.
                  Assert.Equal(4, Ui.Messages.Count)
              End Sub, DialogResult.OK, DialogResult.No, DialogResult.OK, DialogResult.Yes)
        Dim sent = Outbox("st-limit")
        Assert.Equal(34, sent.Count)
        Assert.Contains("Segments: 3" & vbLf & "Credits used: 3" & vbLf & "Balance after: 1", sent(32))
        ' 33 sends of 3 credits use 99, leaving 1, and the last of the 34 files is the one-segment
        ' "c", after which the balance is 0.
        Assert.Contains("Balance after: 0", sent.Last())
    End Sub

    <Fact>
    Public Sub SmsPasswordChangesWhatTheSmsLoginAsks()
        Session.Start()
        ' Finally writes the seeded password back, so later SMS logins still accept
        ' SeededSmsPassword.
        Try
            Gated(Sub()
                      Dim f = Screen(Of FrmChangePswd)(Forms.MainMenu.mnuSMSPassword)
                      f.txtOldPassword.Text = "nope"
                      f.txtNewPassword.Text = "abc"
                      f.txtConfirm.Text = "abc"
                      f.btnSave.PerformClick()
                      f.txtOldPassword.Text = SeededSmsPassword
                      f.btnSave.PerformClick()
                      ' A wrong old password is refused; the seeded one lets the change through.
                      Assert.Equal({"Invalid Old Password", "Password Changed"}, Ui.Messages.ToArray())
                      Assert.Equal("abc", getRegistry("SMS_ADMINISTRATOR_PASSWORD"))
                      Forms.frmSMSUserLoginvb.Show()
                      Forms.frmSMSUserLoginvb.txtPassword.Text = "bad"
                      Forms.frmSMSUserLoginvb.btnOk.PerformClick()
                      Assert.Equal("Invalid Password", Ui.Messages.Last())
                      ' A wrong password keeps the login dialog open.
                      Assert.True(Forms.frmSMSUserLoginvb.Visible)
                      Forms.frmSMSUserLoginvb.Close()
                      Dim results As New List(Of Integer)
                      ' Cancel leaves pwdValid at 0, the new password sets it to 1, and a dialog
                      ' left without any button pressed leaves it at 0.
                      For Each typed In {"cancel", "abc", "none"}
                          OnDialog(Of frmSMSUserLoginvb)(Sub(d)
                                                             If typed = "cancel" Then d.btnCancel.PerformClick()
                                                             If typed = "abc" Then d.txtPassword.Text = "abc" : d.btnOk.PerformClick()
                                                         End Sub)
                          Forms.frmSMSUserLoginvb.ShowDialog()
                          results.Add(Forms.frmSMSUserLoginvb.pwdValid)
                      Next
                      Assert.Equal({0, 1, 0}, results)
                  End Sub)
        Finally
            Ui.Run(Sub() setRegistry("SMS_ADMINISTRATOR_PASSWORD", SeededSmsPassword))
        End Try
    End Sub

    <Fact>
    Public Sub SettingsEmailTabSendsAValidationCodeAndConfirmsIt()
        Session.Start()
        Try
            Gated(Sub()
                      Dim f = Screen(Of frmFormSettings)(Forms.MainMenu.mnuFormSettings)
                      f.TabSettings.SelectedTab = f.EmailTab
                      f.txtEmailId.Text = "bad@"
                      ' "bad@" is refused before any mail is sent.
                      f.btnSendValidationCode.PerformClick()
                      f.txtEmailId.Text = "st-office@example.org"
                      f.btnSendValidationCode.PerformClick()
                      Dim mail = Outbox("st-office@example.org").Single()
                      Assert.Contains("Subject: Membership Email Verification Code", mail)
                      ' The code is the last word of the mail and must be six characters long.
                      Dim code = mail.Substring(mail.LastIndexOf(" ") + 1)
                      Assert.Equal(6, code.Length)
                      ' The address is stored as soon as the code is sent, before the code is
                      ' confirmed.
                      Assert.Equal("st-office@example.org", getParams("USER_EMAIL_ID", conMember, Nothing))
                      f.txtValidationCode.Text = "WRONG1"
                      f.btnSave.PerformClick()
                      f.txtValidationCode.Text = code
                      f.btnSave.PerformClick()
                      Assert.Equal({"Invalid Email Id", "Verification Code is send to your Email-Id", "Validation Code Not Matching.", "Validated sucessfully"}, Ui.Messages)
                      ' Only the matching code is stored, after "WRONG1" has been refused.
                      Assert.Equal(code, getParams("EMAIL_VALIDATION_CODE", conMember, Nothing))
                  End Sub)
        Finally
            Ui.Run(Sub() MailSender("", ""))
        End Try
    End Sub

    <Fact>
    Public Sub FeesCollectionSendsTheBillToItsMemberInAFormatMadeThere()
        Session.Start()
        Try
            Gated(Sub()
                      Account("st-fc")
                      Dim s = NewSetup("st fc")
                      Mobile(s.Id1, "9876511111")
                      ' The preferred email has an .invalid domain, which the mail step below
                      ' relies on.
                      Sql("INSERT INTO MemberEmail(MemberId,SlNo,EmailId,PrefredId) VALUES(@p0,1,'st-fc@nowhere.invalid','Y')", s.Id1)
                      Dim fc = Collection(s.Member1)
                      ' Ticking term 1 and saving creates the bill whose amount, 600.00, appears
                      ' in the sent text.
                      Tick(fc, s.Term1)
                      fc.btnSave.PerformClick()
                      ' The login answer is registered before btnSMS, which asks for it.
                      SmsLogin()
                      fc.btnSMS.PerformClick()
                      ' The screen stores the block with its own tag names, {MemberName} and
                      ' {BillAmount}, under FormName 'Fees Collection'.
                      BlockFormat(fc, "st fc format", {"Text 1", "Content", "Name", "Amount"}, "Received", "with thanks")
                      Assert.Equal(" Received with thanks {MemberName}  {BillAmount} ", Sql("SELECT CustomContent FROM CustomFormat WHERE FormatName='st fc format' AND FormName='Fees Collection'"))
                      fc.btnSend.PerformClick()
                      ' The wait lets the next LogSMS file open in a new second.
                      NextSecond()
                      Assert.Equal({"Transaction Saved", "SMS Sent Successfully"}, Ui.Messages)
                      ' Mail that the mail service refuses is not reported as sent.
                      MailSender("st-office@example.org", "ABC123")
                      fc.ActiveControl = fc.ddlSendSMSFormat
                      ' The format is picked again for the email send, with the combo made active
                      ' first, as BlockFormat does.
                      fc.ddlSendSMSFormat.SelectedIndex = fc.ddlSendSMSFormat.FindStringExact("st fc format")
                      fc.rbtEmail.Checked = True
                      fc.btnSend.PerformClick()
                      Assert.Equal("Email Not Sent", Ui.Messages.Last())
                  End Sub)
        Finally
            Ui.Run(Sub() MailSender("", ""))
        End Try
        ' The bill's single SMS goes to the mobile with the 91 prefix; the refused mail adds
        ' nothing to it.
        Assert.Equal({"919876511111|Received with thanks  st fc Member 1 600.00"}, Sent("st-fc"))
    End Sub

    <Fact>
    Public Sub MiscReceiptSendsTheBillToItsMember()
        Session.Start()
        ' The area is created inline, and "" means no extra columns, so the row holds only the
        ' name and the mobile.
        Members(AddRow("AreaMaster", "AreaId,Area", "st Misc Area"), "", {"ST MISC MEMBER", "9876522222"})
        Gated(Sub()
                  Account("st-misc")
                  Dim hall = NewFee("st Misc Hall", 1, misc:=True)
                  Dim mf = Screen(Of frmMiscFeesCollection)(Forms.MainMenu.mnuMiscellaneousFees)
                  Pick("ST MISC MEMBER")
                  mf.btnPopMember.PerformClick()
                  mf.cmbFees.SelectedValue = hall
                  mf.txtAmount.Text = "75"
                  mf.btnAdd.PerformClick()
                  mf.btnSave.PerformClick()
                  Pick("ST MISC MEMBER")
                  ' Picking the member again and clicking Edit reloads the saved receipt, which
                  ' the SMS is then sent from.
                  mf.btnEdit.PerformClick()
                  SmsLogin()
                  mf.btnSMS.PerformClick()
                  ' Text 1 is left empty, so the sent text starts with the content, Received from.
                  BlockFormat(mf, "st misc format", {"Content", "Name", "Amount"}, "", "Received from")
                  mf.btnSend.PerformClick()
                  NextSecond()
                  ' This send raises no message at all, unlike the Fees Collection send.
                  Assert.Empty(Ui.Messages)
              End Sub)
        Assert.Equal({"919876522222|Received from  ST MISC MEMBER 75.00"}, Sent("st-misc"))
    End Sub

    <Fact>
    Public Sub MemberReportSendsEachTickedMemberItsTextAndEmailsOnceValidated()
        Session.Start()
        Dim area = AddRow("AreaMaster", "AreaId,Area", "st Report Area")
        ' ST MEMBER C has no mobile, so only A and B receive an SMS.
        Dim ids = Members(area, "", {"ST MEMBER A", "9876510001"}, {"ST MEMBER B", "9876510002"}, {"ST MEMBER C", Nothing})
        Sql("INSERT INTO MemberEmail(MemberId,SlNo,EmailId,PrefredId) VALUES(@p0,1,'st-a@example.org','Y')", ids(0))
        ' The format is stored without a FormName, and it is the one these report screens list.
        AddRow("CustomFormat", "FormatId,FormatName,CustomContent", "st meeting", "Dear {Name}, meeting at 5")
        Try
            Gated(Sub()
                      Account("st-member")
                      Dim report = Screen(Of frmMemberShipReport)(Forms.MainMenu.mnuMemberReport)
                      report.cboArea.SelectedValue = CLng(area)
                      report.btnView.PerformClick()
                      TickRows(report.dgvMember)
                      SmsLogin()
                      report.btnSMS.PerformClick()
                      report.cmbFormat.SelectedIndex = report.cmbFormat.FindStringExact("st meeting")
                      ' The preview fills the template with the first ticked member's name.
                      Assert.Equal("Dear ST MEMBER A, meeting at 5", report.rtxtSMS.Text)
                      report.btnSend.PerformClick()
                      ' The format is picked again before each further send.
                      report.cmbFormat.SelectedIndex = report.cmbFormat.FindStringExact("st meeting")
                      report.rbtEmail.Checked = True
                      ' The first email send is refused because no validated sender is stored yet.
                      report.btnSend.PerformClick()
                      MailSender("st-office@example.org", "ABC123")
                      ' Once a sender is stored, only A has an email, so the send reports
                      ' undelivered messages.
                      report.btnSend.PerformClick()
                      Assert.Equal({"Validation of Email Id not done", "Some messages are not delivered due to invalid Email Id"}, Ui.Messages)
                  End Sub)
        Finally
            Ui.Run(Sub() MailSender("", ""))
        End Try
        Assert.Equal({"919876510001|Dear ST MEMBER A, meeting at 5", "919876510002|Dear ST MEMBER B, meeting at 5"}, Sent("st-member"))
        Dim mail = Outbox("st-a@example.org").Single()
        Assert.Contains("From: st-office@example.org", mail)
        Assert.EndsWith("Text:" & vbLf & "Dear ST MEMBER A, meeting at 5", mail)
    End Sub

    <Fact>
    Public Sub OrganisationReportSendsToTheOrganisationsContact()
        Session.Start()
        Dim area = AddRow("AreaMaster", "AreaId,Area", "st Org Area")
        ' The club has no member mobile; its SMS goes to the contact added below.
        Dim club = Members(area, ",TypeOfMember", {"ST CLUB", Nothing, "O"}).Single()
        Dim designation = AddRow("DesignationMaster", "DesignationId,Designation", "st Secretary")
        ' The contact's number is sent as stored, without the 91 prefix that members' mobiles get.
        Sql("INSERT INTO MemberContacts(MemberId,SlNo,DesignationId,Name,MobNo,PreferedContact) VALUES(@p0,1,@p1,'ST SECRETARY','9876533333','Y')", club, designation)
        AddRow("CustomFormat", "FormatId,FormatName,CustomContent", "st org meeting", "Dear {Name}, meeting at 5")
        Gated(Sub()
                  Account("st-org")
                  Dim report = Screen(Of frmOrganizationReport)(Forms.MainMenu.MnuOrganizationReport)
                  report.cboArea.SelectedValue = CLng(area)
                  report.btnView.PerformClick()
                  TickRows(report.dgvMember)
                  ' A cancelled login leaves the grid in use.
                  OnDialog(Of frmSMSUserLoginvb)(Sub(d) d.btnCancel.PerformClick())
                  report.btnSMS.PerformClick()
                  ' The cancelled login leaves the grid enabled, and the second click, with the
                  ' login answered, goes on to send.
                  Assert.True(report.dgvMember.Enabled)
                  SmsLogin()
                  report.btnSMS.PerformClick()
                  report.cmbFormat.SelectedIndex = report.cmbFormat.FindStringExact("st org meeting")
                  report.btnSend.PerformClick()
                  Assert.Equal("SMS sent successfully", Ui.Messages.Single())
              End Sub)
        Assert.Equal({"9876533333|Dear ST CLUB, meeting at 5"}, Sent("st-org"))
    End Sub

    <Fact>
    Public Sub BirthdayReportGreetsEachMemberBornThatDayUpToTheBalance()
        Session.Start()
        Dim area = AddRow("AreaMaster", "AreaId,Area", "st Birthday Area")
        ' A, B and C are born on 17 May; D, born on 18 May, is not listed.
        Members(area, ",DOB", {"ST BDAY A", "9876544441", #5/17/1980#}, {"ST BDAY B", "9876544442", #5/17/1990#}, {"ST BDAY C", "9876544443", #5/17/1991#}, {"ST BDAY D", "9876544444", #5/18/1990#})
        AddRow("CustomFormat", "FormatId,FormatName,CustomContent", "st birthday", "Happy birthday {Name}")
        ' Every member in the area gets an .invalid address, so the email step below reports every
        ' message undelivered.
        Sql("INSERT INTO MemberEmail(MemberId,SlNo,EmailId,PrefredId) SELECT MemberId,1,'st-bday@nowhere.invalid','Y' FROM Member WHERE AreaId=@p0", area)
        Try
            Gated(Sub()
                      Account("st-bday")
                      ' Setup: the account spends 98 of its 100 credits elsewhere.
                      Dim pack As New clsSMSPack
                      pack.activeProvider()
                      ' The 98 numbers with one short text use 98 credits, leaving 2.
                      pack.sendSMSGeneral(String.Join(",", Enumerable.Repeat("9876500000", 98)), "elsewhere")
                      Dim report = Screen(Of frmBirthdayReport)(Forms.MainMenu.mnuBirthdayReport)
                      report.dtpBirthday.Value = #5/17/2000#
                      report.cboArea.SelectedValue = CLng(area)
                      report.btnView.PerformClick()
                      TickRows(report.dgvMember)
                      SmsLogin()
                      report.btnSMS.PerformClick()
                      report.cmbFormat.SelectedIndex = report.cmbFormat.FindStringExact("st birthday")
                      report.btnSend.PerformClick()
                      ' Three members need 3 credits but only 2 remain; answering Yes sends two,
                      ' to A and B.
                      Assert.Equal("Your SMS balance is 2.You are attempting to send 3 messages.Do you want to send 2 SMS ?", Ui.Messages.Single())
                      ' Mail that the mail service refuses is not reported as sent.
                      MailSender("st-office@example.org", "ABC123")
                      report.cmbFormat.SelectedIndex = report.cmbFormat.FindStringExact("st birthday")
                      report.rbtEmail.Checked = True
                      report.btnSend.PerformClick()
                      Assert.Equal("Some messages are not delivered due to invalid Email Id", Ui.Messages.Last())
                  End Sub, DialogResult.Yes)
        Finally
            Ui.Run(Sub() MailSender("", ""))
        End Try
        ' Skip(1) drops the single outbox file of the 98-number setup send, leaving only the two
        ' greetings.
        Assert.Equal({"919876544441|Happy birthday ST BDAY A", "919876544442|Happy birthday ST BDAY B"}, Sent("st-bday").Skip(1))
    End Sub

    <Fact>
    Public Sub DueListSummarySendsEachTickedDueInAFormatMadeThere()
        Session.Start()
        Gated(Sub()
                  Account("st-dues")
                  Dim s = NewSetup("st dl")
                  Mobile(s.Id1, "9876555551")
                  Mobile(s.Id2, "9876555552")
                  Dim ds = Screen(Of rptDueListSummary)(Forms.MainMenu.mnuDueListSummary)
                  ds.cboFeesCategory.SelectedValue = CLng(s.Category)
                  ds.btnView.PerformClick()
                  ' View also opens the due-list preview, which is closed before the grid is
                  ' ticked.
                  Forms.rptPreviewDueList.Close()
                  TickRows(ds.dgvDueList)
                  SmsLogin()
                  ds.btnSMS.PerformClick()
                  ' Text 1 is empty, so each text starts with the content, followed by the name
                  ' and the due amount.
                  BlockFormat(ds, "st dues format", {"Content", "Name", "Due Amount"}, "", "Dues pending for")
                  ds.btnSend.PerformClick()
                  NextSecond()
                  Assert.Equal("SMS Sent Successfully", Ui.Messages.Single())
              End Sub)
        ' Each member has two dues, 700.00 and 200.00, and each due is sent as its own SMS.
        Assert.Equal({"919876555551|Dues pending for  st dl Member 1 700.00", "919876555551|Dues pending for  st dl Member 1 200.00", "919876555552|Dues pending for  st dl Member 2 700.00", "919876555552|Dues pending for  st dl Member 2 200.00"},
                     Sent("st-dues"))
    End Sub

End Class
