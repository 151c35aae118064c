''' <summary>
''' Sends one typed message to a comma-separated list of mobile numbers through the provider held in
''' clsSMSPack, and logs each attempt to a timestamped text file. On load, selectOneSmsLength reads
''' the single-part and per-part lengths from the provider, or uses 160 and 153 when no provider is
''' active. The text-change and leave handlers use those lengths to keep the recipient and
''' part-count labels current. btnSend_Click validates through isSendable, opens the log writer into
''' the shared field w, writes a heading and then calls contentFill, which sends to each number and
''' appends a row per attempt. The writer must be open before contentFill runs and is closed
''' afterwards. The observer callback re-reads the lengths when the provider details change.
''' </summary>
Public Class frmEasySMS
    Implements IObserver
    Private Const cnstFrmCaption As String = "Easy SMS"
    ''' <summary>
    ''' Set to 1 after load and held at 0 while refreshForm runs, so txtMobileNo_Leave skips its
    ''' recount and validation while focus moves during a reset.
    ''' </summary>
    Private loadflag As Integer
    Private clsSMSPack As New clsSMSPack
    Private clsDataset As New clsDataset
    Private clsprovidersmsURL As New clsprovidersmsURL
    Private mobCountrycode As String
    Private sendSMS As Boolean
    ''' <summary>
    ''' Log writer shared by btnSend_Click and contentFill; it is opened anew for each send and is
    ''' Nothing until the first one.
    ''' </summary>
    Private w As System.IO.StreamWriter
    ''' <summary>
    ''' Accumulates across smsCount calls; callers zero it and totMsgLen before a single call when
    ''' they want the part count for one copy of the message.
    ''' </summary>
    Private totMsgCnt As Integer
    Private totMsgLen As Long
    ''' <summary>
    ''' Running total of parts for the current send, compared against the provider balance in
    ''' contentFill.
    ''' </summary>
    Private msgSend As Integer = 0
    ''' <summary>
    ''' Parts needed for one copy of the current message, overwritten by each msgcount call.
    ''' </summary>
    Private oneMsgCnt As Integer
    ''' <summary>
    ''' Set to 1 when txtMobileNo_Leave rejects the numbers, so the error is not raised again on the
    ''' next Leave until either text box changes and resets it to 0.
    ''' </summary>
    Private refreshflag As Integer
    Private active As Boolean
    ''' <summary>
    ''' Largest message that still fits in one part; once the text is longer, segSMSLen becomes the
    ''' divisor.
    ''' </summary>
    Private oneSMSLen As Integer
    Private segSMSLen As Integer
    ''' <summary>
    ''' "Y" selects checkMobileCodeValid; any other value selects checkMobileValid.
    ''' </summary>
    Private includeCCode As String

#Region "Support Function"
    ''' <summary>
    ''' Lengths are read last; every count before then uses zero-valued lengths.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()
        selectOneSmsLength()

    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Both boxes are emptied and focus ends on the number box; the labels and refreshflag are
    ''' reset after the clears, so the final values are 0 whatever the change handlers set in
    ''' between.
    ''' </summary>
    Private Sub refreshForm()
        txtMsg.Focus()
        txtMsg.Clear()
        txtMobileNo.Clear()
        txtMobileNo.Focus()
        txtMsg.Enabled = True
        txtMsg.ReadOnly = False
        txtMsg.BackColor = SystemColors.Window
        lblMsgCount.Text = 0
        lblSendingTo.Text = 0
        refreshflag = 0
    End Sub

    ''' <summary>
    ''' Reloads the active provider before copying its status, number-format flag and lengths, so a
    ''' later call picks up provider changes.
    ''' </summary>
    Private Sub selectOneSmsLength()
        clsSMSPack.activeProvider()
        active = clsSMSPack.activeStatus
        includeCCode = clsSMSPack.includeCode
        If active = True Then

            oneSMSLen = clsSMSPack.oneSMSLen
            segSMSLen = clsSMSPack.segSMSLen
        Else
            oneSMSLen = 160
            segSMSLen = 153
        End If

    End Sub

    ''' <summary>
    ''' Ceiling division of the message length by the chosen part size. Assigning the Double to an
    ''' Integer rounds rather than truncates, so one is added only when rounding went down. Example
    ''' with 160/153: 200 characters gives 200/153 = 1.31, rounded to 1, which is less than 1.31, so
    ''' 2 parts; 300 characters gives 1.96, rounded to 2, so 2 parts; empty text gives 0.
    ''' </summary>
    Private Sub msgcount()
        Dim smsCnt1 As Integer = 0
        Dim nChar1 As Integer = oneSMSLen
        Dim dblCount As Double

        ' Once the text is over the single-part limit, every part is counted at the smaller
        ' per-part size, e.g. 161 characters at 153 gives 2 parts.
        If Len(txtMsg.Text) > oneSMSLen Then
            nChar1 = segSMSLen
        End If
        oneMsgCnt = 0
        dblCount = txtMsg.TextLength / nChar1
        smsCnt1 = dblCount
        If dblCount > smsCnt1 Then
            oneMsgCnt = smsCnt1 + 1
        Else
            oneMsgCnt = smsCnt1
        End If
    End Sub

    ''' <summary>
    ''' Same ceiling computation as msgcount, but it adds to totMsgCnt and totMsgLen instead of
    ''' overwriting them, so repeated calls without a reset keep accumulating.
    ''' </summary>
    Private Sub smsCount()
        Dim smsCnt1 As Integer
        Dim dblCnt2 As Double
        Dim nChar1 As Integer = oneSMSLen

        If Len(txtMsg.Text) > oneSMSLen Then
            nChar1 = segSMSLen
        End If

        dblCnt2 = txtMsg.TextLength / nChar1
        smsCnt1 = dblCnt2

        If dblCnt2 > smsCnt1 Then
            totMsgCnt = totMsgCnt + smsCnt1 + 1
        Else
            totMsgCnt = totMsgCnt + smsCnt1

        End If

        totMsgLen = totMsgLen + txtMsg.TextLength

    End Sub

    ''' <summary>
    ''' Sends the message to each non-empty number in order. msgSend grows by the part count per
    ''' number, and the loop stops at the first number that would take it past smsBal, so that
    ''' number and all later ones are neither sent nor logged. Example: balance 5, a 2-part message,
    ''' three numbers: totals 2, 4, then 6 exceeds 5 and the third is skipped.
    ''' </summary>
    Private Sub contentFill()
        Dim MsgStatus As String
        Dim arrAB As Array
        arrAB = Split(txtMobileNo.Text, ",")

        ' A trailing comma leaves an empty last entry from Split; like the label counts, the loop
        ' skips it.
        For k As Integer = 0 To arrAB.Length - 1
            If arrAB(k) = "" Then Continue For
            smsCount()
            If sendSMS Then
                msgcount()
                msgSend = oneMsgCnt + msgSend
                If msgSend > clsSMSPack.smsBal Then
                    Exit For
                Else
                    ' Each attempt is logged, successful or not, under the status text "Send" or
                    ' "Not Send".
                    If clsSMSPack.sendSMSGeneral(arrAB(k), txtMsg.Text, "") Then
                        MsgStatus = "Send"
                    Else
                        MsgStatus = "Not Send"
                    End If

                    setTextTOFile(w, arrAB(k), MsgStatus, txtMsg.Text)

                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a fixed-width row: number padded to 15, status to 15 and message to 1000 characters,
    ''' each padded with spaces on the right.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As System.IO.StreamWriter, ByVal mob As String, ByVal strmsgStatus As String, ByVal strmsg As String)
        Dim msgtoFile As String
        Dim strFill As String = " "
        Dim strPos As String = "Right"

        msgtoFile = SetToLength(mob, 15, strFill, strPos) + SetToLength(strmsgStatus, 15, strFill, strPos) +
            SetToLength(strmsg, 1000, strFill, strPos)
        saveSMSFile(msgtoFile, w)
    End Sub

    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As System.IO.StreamWriter)
        LogWriteSMS(strMsg, w)

    End Sub

    ''' <summary>
    ''' Writes a line break and then the row, so each entry follows a blank line. The row is
    ''' prefixed with the date padded to 14 and the time padded to 10, which lines it up under the
    ''' heading. It is flushed after each row, so rows already written stay in the file if a later
    ''' send throws.
    ''' </summary>
    Public Sub LogWriteSMS(ByVal logMessage As String, ByVal w As System.IO.TextWriter)
        w.Write(vbCrLf)

        Dim sDateNow As String = Date.Now.ToShortDateString
        Dim sTimeNow As String = Date.Now.ToShortTimeString


        logMessage = SetToLength(sDateNow, 14, " ", "Right") + SetToLength(sTimeNow, 10, " ", "Right") + logMessage

        w.WriteLine("{0}", logMessage)

        ' Update the underlying file.
        w.Flush()
    End Sub

    ''' <summary>
    ''' Same line break and flush as LogWriteSMS, but with no timestamp prefix.
    ''' </summary>
    Public Sub logWriteHeading(ByVal logMessage As String, ByVal w As System.IO.TextWriter)
        w.Write(vbCrLf)

        w.WriteLine("{0}", logMessage)

        ' Update the underlying file.
        w.Flush()
    End Sub

    ''' <summary>
    ''' Pads to maxLen with the first character of strFill. "Right" appends the padding; any other
    ''' value prepends it, e.g. ("7", 2, "0", "Left") gives "07". It never truncates: when the value
    ''' is longer than maxLen, the count passed to StrDup is negative and StrDup raises an
    ''' exception.
    ''' </summary>
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, ByVal strPos As String) As String
        If strPos = "Right" Then
            strMsg = strMsg & StrDup(maxLen - strMsg.Length, strFill)
        Else
            strMsg = StrDup(maxLen - strMsg.Length, strFill) & strMsg
        End If
        Dim strReturn As String = strMsg
        Return strReturn
    End Function

    ''' <summary>
    ''' Creates a LogSMS folder under the startup path if needed and opens year_MM_dd_HH_mm_ss.txt
    ''' there in append mode, so two sends in the same second share one file. Each date part reads
    ''' Date.Now separately, and the hour is on the 24-hour clock.
    ''' </summary>
    Private Function OpenLogFile() As System.IO.StreamWriter

        Dim w As System.IO.StreamWriter
        ' The program's folder, as the other SMS screens use (CodeBase is a file URI whose prefix
        ' differs between platforms).
        Dim path As String = Application.StartupPath

        path = path & "\LogSMS"

        If Not System.IO.Directory.Exists(path) Then

            System.IO.Directory.CreateDirectory(path)

        End If

        Dim sDay As String = CStr(Date.Now.Date.Day)
        Dim sMonth As String = CStr(Date.Now.Date.Month)
        Dim sYear As String = CStr(Date.Now.Date.Year)

        Dim sHour As String = CStr(Date.Now.Hour)
        Dim sMinute As String = CStr(Date.Now.Minute)
        Dim sSecond As String = CStr(Date.Now.Second)

        Dim sFullDate As String = sYear + "_" + SetToLength(sMonth, 2, "0", "Left") + "_" + SetToLength(sDay, 2, "0", "Left") + "_" + SetToLength(sHour, 2, "0", "Left") + "_" + SetToLength(sMinute, 2, "0", "Left") + "_" + SetToLength(sSecond, 2, "0", "Left")


        w = System.IO.File.AppendText(path + "\" & sFullDate + ".txt")
        Return w
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which has already shown its own message:
    ''' number present, message present, SMS option active, provider set, balance shown, then number
    ''' format.
    ''' </summary>
    Private Function isSendable() As Boolean
        If String.IsNullOrWhiteSpace(Trim(txtMobileNo.Text)) Then
            uMsgE("Enter Mobile No.")
            txtMobileNo.Focus()
            Return False
        End If

        If String.IsNullOrWhiteSpace(Trim(txtMsg.Text)) Then
            ' A whitespace-only message is cleared so the user retypes it from empty.
            txtMsg.Text = ""
            uMsgE("Enter message to send ")
            txtMsg.Focus()
            Return False
        End If

        If Not ActivationsmsCheck() Then
            Return False
        End If

        If clsSMSPack.setProviderId = Nothing Then
            uMsgE("There is no active provider")
            Return False
        End If

        If Not clsSMSPack.showSMSBalance Then
            Return False
        End If

        If validMobile() = False Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>SMS sending is open only where the SMS option is activated.</summary>
    Private Function ActivationsmsCheck() As Boolean
        If Not gIsSMSOPTION Then uMsgE("SMS option is not activated")
        Return gIsSMSOPTION
    End Function

    ''' <summary>
    ''' Validates the whole comma-separated text in one call, using the check chosen by
    ''' includeCCode.
    ''' </summary>
    Private Function validMobile() As Boolean
        If includeCCode = "Y" Then
            If checkMobileCodeValid(txtMobileNo.Text) Then
                Return True
            Else
                uMsgE("Invalid Mobile No.")
                txtMobileNo.Focus()
                Return False
            End If
        Else
            If checkMobileValid(txtMobileNo.Text) Then
                Return True
            Else
                uMsgE("Invalid Mobile No.")
                txtMobileNo.Focus()
                Return False
            End If
        End If
    End Function

#End Region

#Region "Event Procedure"
#Region "FORM"
    Private Sub frmGeneralSMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            init()
            loadflag = 1

            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' loadflag is 0 while refreshForm moves focus, so txtMobileNo_Leave does not validate the box
    ''' as it is emptied.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Cursor = Cursors.WaitCursor
            loadflag = 0
            refreshForm()
            loadflag = 1
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Send path: the provider must be active and isSendable must pass; a fresh log file is opened
    ''' with its heading; a message longer than smsLmt is rejected after the file is opened, which
    ''' closes it; then the numbers are sent; then the form is reset and the log closed.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Cursor = Cursors.WaitCursor

            If clsSMSPack.activeProvider() Then
                If isSendable() Then


                    sendSMS = True
                    msgSend = 0
                    w = OpenLogFile()

                    Dim strFile As String = "Send Date and Time       MobileNo    Status         Message"

                    logWriteHeading(strFile, w)

                    ' The writer opened above is closed here because this exit skips the close at
                    ' the end of the path.
                    If txtMsg.TextLength > clsSMSPack.smsLmt Then
                        uMsgE("Length of some messages exceeds " & clsSMSPack.smsLmt)
                        w.Close()
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' The label holds recipients times parts. Going ahead over the balance still
                    ' lets contentFill stop at the balance, so only the numbers that fit are sent.
                    If CDbl(lblMsgCount.Text) > clsSMSPack.smsBal Then
                        If MessageBox.Show("Your SMS balance is " & clsSMSPack.smsBal & _
                        ".You are attempting to send " & lblMsgCount.Text & " messages.Do you want to continue ?", _
                        cnstFrmCaption, _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            contentFill()
                        Else
                            uMsgI("Message not send")
                        End If
                    Else
                        contentFill()
                    End If
                    loadflag = 0
                    refreshForm()
                    loadflag = 1
                    ' contentFill sends only while sendSMS is True, so clearing it here stops
                    ' sending outside this path.
                    sendSMS = False
                    w.Close()
                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try

            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "TEXTBOX"
    ''' <summary>
    ''' Acts only when txtMsg itself has focus, so clears made in code while focus is elsewhere do
    ''' not recount. A trailing comma leaves an empty last item from Split that is not counted:
    ''' "111,222," gives 3 items, which counts as 2 recipients, and the total is 2 times the part
    ''' count.
    ''' </summary>
    Private Sub txtMsg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.TextChanged
        Try

            If Not IsNothing(ActiveControl) Then
                If ActiveControl.Name = "txtMsg" Then
                    Dim arrAB As Array
                    arrAB = Split(txtMobileNo.Text, ",")
                    lblMsgLength.Text = Len(txtMsg.Text)
                    msgcount()
                    lblSMSCount.Text = oneMsgCnt
                    totMsgCnt = 0
                    totMsgLen = 0
                    smsCount()
                    If Not String.IsNullOrWhiteSpace(txtMobileNo.Text) Then
                        If arrAB(arrAB.Length - 1) = "" Then
                            lblMsgCount.Text = (arrAB.Length - 1) * totMsgCnt
                            lblSendingTo.Text = (arrAB.Length - 1)
                        Else
                            lblMsgCount.Text = arrAB.Length * totMsgCnt
                            lblSendingTo.Text = arrAB.Length
                        End If
                    Else
                        lblMsgCount.Text = 0
                        lblSendingTo.Text = 0
                    End If
                    refreshflag = 0
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The balance dialog opens only when showSMSBalance returns True.
    ''' </summary>
    Private Sub lnkSMSBal_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked
        Try
            Cursor = Cursors.WaitCursor
            If clsSMSPack.showSMSBalance Then
                My.Forms.frmShowSMSBalance.ShowDialog()
                My.Forms.frmShowSMSBalance.BringToFront()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Lets through backspace (8), comma (44) and the digits 48 to 57; any other typed character is
    ''' dropped.
    ''' </summary>
    Private Sub txtMobileNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobileNo.KeyPress
        Try

            'Only comma and number can be typed in text box

            If Not (Asc(e.KeyChar) = 8) And Not (Asc(e.KeyChar) = 44) Then
                If (Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57) Then _
                    e.Handled = True
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The part labels are always refreshed, but recounting and validation run only after load and
    ''' when the last rejection has not already been reported. A rejection turns the text red,
    ''' returns focus to the box and sets refreshflag.
    ''' </summary>
    Private Sub txtMobileNo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMobileNo.Leave
        Dim arrAB As Array
        arrAB = Split(txtMobileNo.Text, ",")
        Try
            lblMsgLength.Text = Len(txtMsg.Text)
            msgcount()
            lblSMSCount.Text = oneMsgCnt

            If loadflag = 1 And refreshflag = 0 Then

                If Not String.IsNullOrWhiteSpace(txtMobileNo.Text) Then
                    totMsgCnt = 0
                    totMsgLen = 0
                    smsCount()

                    If arrAB(arrAB.Length - 1) = "" Then
                        lblMsgCount.Text = (arrAB.Length - 1) * totMsgCnt
                        lblSendingTo.Text = (arrAB.Length - 1)
                    Else
                        lblMsgCount.Text = arrAB.Length * totMsgCnt
                        lblSendingTo.Text = arrAB.Length
                    End If

                    If includeCCode = "Y" Then
                        If checkMobileCodeValid(RTrim(txtMobileNo.Text)) Then
                            sender.ForeColor = Color.Black
                        Else
                            sender.ForeColor = Color.Red
                            uMsgE("Invalid Mobile No.")
                            txtMobileNo.Focus()
                            Cursor = Cursors.Default
                            refreshflag = 1
                        End If
                    Else
                        If checkMobileValid(RTrim(txtMobileNo.Text)) Then
                            sender.ForeColor = Color.Black
                        Else
                            sender.ForeColor = Color.Red
                            uMsgE("Invalid Mobile No.")
                            txtMobileNo.Focus()
                            Cursor = Cursors.Default
                            refreshflag = 1
                        End If
                    End If
                Else
                    lblMsgCount.Text = 0
                    lblSendingTo.Text = 0
                End If

            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Colours the number text live without showing a message. The recipient label is updated on
    ''' each change, but the total is recomputed only when a message is present; otherwise it keeps
    ''' its previous value.
    ''' </summary>
    Private Sub txtMobileNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMobileNo.TextChanged
        Dim arrAB As Array
        refreshflag = 0
        If includeCCode = "Y" Then
            If checkMobileCodeValid(txtMobileNo.Text) Then
                sender.ForeColor = Color.Black
            Else
                sender.ForeColor = Color.Red

            End If
        Else
            If checkMobileValid(txtMobileNo.Text) Then
                sender.ForeColor = Color.Black

            Else
                sender.ForeColor = Color.Red

            End If
        End If

        If String.IsNullOrWhiteSpace(txtMobileNo.Text) = False Then
            arrAB = Split(txtMobileNo.Text, ",")

            If arrAB(arrAB.Length - 1) = "" Then

                lblSendingTo.Text = (arrAB.Length - 1)

                If Not String.IsNullOrWhiteSpace(txtMsg.Text) Then
                    totMsgCnt = 0
                    totMsgLen = 0
                    smsCount()
                    lblMsgCount.Text = (arrAB.Length - 1) * totMsgCnt
                End If
            Else
                lblSendingTo.Text = arrAB.Length

                If Not String.IsNullOrWhiteSpace(txtMsg.Text) Then
                    totMsgCnt = 0
                    totMsgLen = 0
                    smsCount()
                    lblMsgCount.Text = arrAB.Length * totMsgCnt
                End If
            End If

        Else
            lblMsgCount.Text = 0
            lblSendingTo.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Drops typed # % &amp; / + ; : _ = . and apostrophe from the message.
    ''' </summary>
    Private Sub txtMsg_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMsg.KeyPress
        If Asc(e.KeyChar) = 35 Then e.Handled = True '#
        If Asc(e.KeyChar) = 37 Then e.Handled = True '%
        If Asc(e.KeyChar) = 38 Then e.Handled = True '&
        If Asc(e.KeyChar) = 47 Then e.Handled = True '/
        If Asc(e.KeyChar) = 43 Then e.Handled = True '+
        If Asc(e.KeyChar) = 59 Then e.Handled = True ';
        If Asc(e.KeyChar) = 58 Then e.Handled = True ':
        If Asc(e.KeyChar) = 95 Then e.Handled = True '_
        If Asc(e.KeyChar) = 61 Then e.Handled = True '=
        If Asc(e.KeyChar) = 46 Then e.Handled = True '.
        If Asc(e.KeyChar) = 39 Then e.Handled = True 'apostrophe
    End Sub

    ''' <summary>
    ''' Enter (13) is marked handled in the number box.
    ''' </summary>
    Private Sub txtMobileNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMobileNo.KeyDown
        If e.KeyValue = 13 Then e.Handled = True
    End Sub
#End Region
#End Region

#Region "IObserver Member"
    ''' <summary>
    ''' Only the "&lt;SMSPackUserDetails&gt;" notification is acted on; it reloads the provider's
    ''' lengths and number-format flag for later counts.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        If wMsg = "<SMSPackUserDetails>" Then
            selectOneSmsLength()
        End If
    End Sub

#End Region

End Class
