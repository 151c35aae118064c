' Lets the user tick members in a grid and send each one a personalised SMS or email, logging
' every send to a text file. btnSMS_Click runs the login dialog, collects the ticked member IDs
' and loads them into dtmembSMS. btnSend_Click then writes a heading to the shared log writer w
' and sends the batch. For SMS it checks message lengths and the balance before calling sendMsg;
' for email, contentFillEmail posts each message over HTTP through SendMsgToMail. initGrid reads
' the flags, captions and smsOption that informCaption loads, so informCaption has to run first
' for them to take effect.
Imports System.IO
Imports System.Web
Imports System.Net
Imports System.Net.Mail.MailMessage

Partial Public Class frmOrganizationReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work goes ahead only when isViewable and isValidSMSorEmail both hold, and the compose tab
    ''' opens only when the login dialog reports pwdValid = 1. Any exception resets the cursor and
    ''' is passed to errorTrap.
    ''' </summary>
    Private Sub btnSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS.Click
        Try
            Cursor = Cursors.WaitCursor
            rbSms.Checked = True
            Dim selectMemb As String = String.Empty
            If isViewable AndAlso isValidSMSorEmail() Then
                For i As Integer = 0 To dgvMember.Rows.Count - 1
                    If dgvMember.Rows(i).Cells(0).Value = True Then
                        If IsDBNull(dgvMember.Item(9, i).Value) Then

                        End If
                    End If
                Next
                ' ShowDialog blocks until the login form closes, so pwdValid is read only after
                ' the user has finished with it.
                frmSMSUserLoginvb.ShowDialog()
                frmSMSUserLoginvb.BringToFront()
                If frmSMSUserLoginvb.pwdValid = 1 Then
                    ' The grid and the filter, view and print controls are locked here so the
                    ' ticked set cannot change while a message is being composed for it.
                    dgvMember.Enabled = False
                    tbSendSms.Visible = True
                    tbSendSms.BringToFront()
                    rtxtSMS.Clear()
                    cmbFormat.Focus()
                    uEnableControls(False, ChkDOJ, ChkDOR, rbtnAll, rbtnLeft, rbtnPresent, cboArea, cboDistrict, cboMemberType, ddlInformation1, ddlInformation2, ddlInformation3, btnView, btnPrint, btnRefresh, btnClose)
                    ' Rows from an earlier batch are cleared so they are not sent again.
                    dtmembSMS.Rows.Clear()
                    ' Builds a comma-separated list from column 1 (MemberId) of each ticked row.
                    ' For example, ticked rows with IDs 4 and 9 give "4,9".
                    For i As Integer = 0 To dgvMember.Rows.Count - 1
                        If dgvMember(0, i).Value = True Then
                            If selectMemb = String.Empty Then
                                selectMemb = CStr(dgvMember(1, i).Value)
                            Else
                                selectMemb += "," & dgvMember(1, i).Value
                            End If
                        End If
                    Next
                    ' fillmembSMSDetails is called only when at least one row was ticked.
                    ' membCount runs either way and shows 0 for an empty selection.
                    If selectMemb <> vbNullString Then fillmembSMSDetails(selectMemb)
                    membCount()
                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the number of rows loaded into dtmembSMS into membCnt and shows it in lblSendTo.
    ''' </summary>
    Private Sub membCount()
        membCnt = 0
        membCnt = dtmembSMS.Rows.Count
        lblSendTo.Text = CStr(membCnt)
    End Sub
    ''' <summary>
    ''' Writes a line break and then the heading, and flushes so the heading reaches the file before
    ''' any per-member lines are added.
    ''' </summary>
    Public Sub LogWriteHeading(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf)
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub
    ''' <summary>
    ''' Sends one mail through an HTTP GET request with the fixed subject "Membership" and the
    ''' sender address taken from the USER_EMAIL_ID parameter. Each query value is URL-encoded, so
    ''' spaces or "&amp;" in a message cannot break the query string. A WebClient error is not
    ''' caught here; it reaches the Catch in btnSend_Click.
    ''' </summary>
    Private Function SendMsgToMail(ByVal emailId As String, ByVal message As String) As Boolean
        Dim url As String
        Dim userMail As String
        Dim result As String
        userMail = getParams("USER_EMAIL_ID", conMember, Nothing)
        url = "http://mailgateway.example/mailgeneral.php?To=" & HttpUtility.UrlEncode(emailId) & "&Subject=Membership&Message=" & HttpUtility.UrlEncode(message) & "&From=" & HttpUtility.UrlEncode(userMail)
        Dim wb As New WebClient
        result = wb.DownloadString(url)
        ' Success depends only on the reply text. InStr returns 0 when "Message has been sent" is
        ' absent, and CompareMethod.Text makes the match ignore case; any other reply gives False.
        If InStr(1, Trim(result), "Message has been sent", CompareMethod.Text) > 0 Then
            SendMsgToMail = True
        Else
            SendMsgToMail = False
        End If
    End Function

    ''' <summary>
    ''' Builds one log line from four padded fields. The email is padded to its length plus 10 (a
    ''' 5-character address becomes 15), the name to its length plus 5, the status to a fixed 15 and
    ''' the message to its length plus 10.
    ''' </summary>
    Private Sub setTextTOFileEmail(ByVal w As StreamWriter, ByVal email As String, ByVal strname As String, ByVal strmsgStatus As String, ByVal strmsg As String)
        Dim strLine As String
        Dim strPad As String = " "
        Dim strAlign As String = "Right"

        strLine = SetToLength(email, Len(email) + 10, strPad, strAlign) & _
                    SetToLength(strname, Len(strname) + 5, strPad, strAlign) & _
                    SetToLength(strmsgStatus, 15, strPad, strAlign) & _
                    SetToLength(strmsg, Len(strmsg) + 10, strPad, strAlign)
        saveSMSFile(strLine, w)
    End Sub
    ''' <summary>
    ''' Goes through every row of dtmembSMS in order. fillSMS composes that member's text into the
    ''' row's SMS column before the address is checked. This method only ever sets mailFlag to True,
    ''' and btnSend_Click reads it afterwards to choose its closing message.
    ''' </summary>
    Private Sub contentFillEmail()
        Dim sendStatus As String
        Dim mailValid As Boolean
        For memCntr As Integer = 0 To dtmembSMS.Rows.Count - 1
            fillSMS(memCntr, dtmembSMS)
            If Not IsDBNull(dtmembSMS.Rows(memCntr).Item("Email")) Then
                mailValid = checkValidEmail(CStr(dtmembSMS.Rows(memCntr).Item("Email")))
            Else
                mailValid = False
            End If

            ' Members with a missing or invalid email are skipped and not logged. They only set
            ' mailFlag, which selects the closing warning, as a refused send does.
            If Not mailValid Then mailFlag = True

            If mailValid Then
                ' The SMS column holds the text that fillSMS just composed for this member.
                If SendMsgToMail(CStr(dtmembSMS.Rows(memCntr).Item("Email")), CStr(dtmembSMS.Rows(memCntr).Item("SMS"))) Then
                    sendStatus = "Send"
                Else
                    sendStatus = "Not Send"
                    mailFlag = True
                End If
                ' Both "Send" and "Not Send" results are written to the log; only members whose
                ' address failed the check are left out.
                setTextTOFileEmail(w, CStr(dtmembSMS.Rows(memCntr).Item("Email")), CStr(dtmembSMS.Rows(memCntr).Item("Name")), sendStatus, CStr(dtmembSMS.Rows(memCntr).Item("SMS")))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the first 15 columns of member row idx into the Code1 column of ds.Tables(0) rows 0
    ''' to 14. Each Code placeholder in startStr and endStr is then replaced with its Code1 value,
    ''' and the result is joined around strReplace in rtxtSMS. For example, startStr "Dear P" with
    ''' Code "P" and Code1 "Member" becomes "Dear Member". Both tables need at least 15 rows or
    ''' columns.
    ''' </summary>
    Private Sub fillEmail(ByVal idx As Integer, ByVal dtmemb As DataTable)
        fStr = startStr
        eStr = endStr
        For cntr As Integer = 0 To 14
            ' A DBNull value becomes a single space, so for rows 0 to 14 the Replace below always
            ' gets a string. Only rows past index 14 can reach the Else branch.
            If IsDBNull(dtmemb.Rows(idx)(cntr)) Then
                ds.Tables(0).Rows(cntr)("Code1") = " "
            Else
                ds.Tables(0).Rows(cntr)("Code1") = dtmemb.Rows(idx)(cntr)
            End If
        Next

        For memCntr As Integer = 0 To ds.Tables(0).Rows.Count - 1
            Dim c1 As String = ds.Tables(0).Rows(memCntr)("Code").ToString
            Dim c11 As String = ds.Tables(0).Rows(memCntr)("Code1").ToString
            If Not IsDBNull(ds.Tables(0).Rows(memCntr)("Code1")) Then
                fStr = Replace(fStr, ds.Tables(0).Rows(memCntr)("Code").ToString, ds.Tables(0).Rows(memCntr)("Code1").ToString)
                eStr = Replace(eStr, ds.Tables(0).Rows(memCntr)("Code").ToString, ds.Tables(0).Rows(memCntr)("Code1").ToString)
                ' rtxtSMS is rebuilt on every pass, so only the text from the last placeholder row
                ' remains.
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
            Else
                fStr = Replace(fStr, ds.Tables(0).Rows(memCntr)("Code").ToString, "")
                eStr = Replace(eStr, ds.Tables(0).Rows(memCntr)("Code").ToString, "")
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
            End If
        Next
        rtxtSMS.Text = Trim(rtxtSMS.Text)
        If Trim(rtxtSMS.Text) = "" Then rtxtSMS.Clear()
        dtmemb.Rows(idx).Item("SMS") = Trim(rtxtSMS.Text)
        ' MsgLen is the composed length minus the length of rtxtSMSContent, and btnSend_Click
        ' compares this value with clsSMSPack.smsLmt.
        dtmemb.Rows(idx).Item("MsgLen") = rtxtSMS.Text.Length - rtxtSMSContent.Text.Length
        If Not IsDBNull(dtmemb.Rows(idx).Item("MsgCount")) Then
            ' The parts per message are multiplied by the member's number of mobiles. For example,
            ' 2 parts to 3 numbers gives 6, and btnSend_Click adds this into totMsgCnt.
            dtmemb.Rows(idx).Item("MsgCount") = msgcount() * dtmemb.Rows(idx).Item("MobCount")
        End If
        lblSMSCount.Text = CStr(msgcount())
    End Sub
    ''' <summary>
    ''' rbSms chooses the SMS branch; otherwise the email branch runs. sendSMS is cleared first so a
    ''' stale True cannot trigger the final SMS notice.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            sendSMS = False
            Dim heading As String
            If rbSms.Checked Then
                If Not isValidSMS() Then Exit Sub
                'Display Message if any one of selected Users does not have MobileNo
                Dim count1 As Integer = 0
                Dim count2 As Integer = 0
                For j As Integer = 0 To dgvMember.Rows.Count - 1
                    If dgvMember.Rows(j).Cells(0).Value = True Then
                        If IsDBNull(dgvMember.Item(9, j).Value) Then
                            count1 = 1
                        Else
                            count2 = 1
                        End If
                    End If
                Next
                If count1 = 1 And count2 = 0 Then
                    uMsgI("There is no MobileNo. for the selected Member")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ' If activeProvider returns False, the click ends with no message shown here.
                If Not clsSMSPack.activeProvider() Then Exit Sub
                If isSendable() Then
                    Cursor = Cursors.WaitCursor
                    ' The log writer w is shared with the sending routines and is closed on both
                    ' the length-abort path and the normal path below.
                    w = OpenLogFile()
                    heading = " Send Date & Time     Mobile               Name            Send Status      Message "
                    LogWriteHeading(heading, w)
                    cntCont = 0
                    totMsgCnt = 0
                    contentFill()
                    ' A single message longer than smsLmt cancels the whole batch before anything
                    ' is sent.
                    For m = 0 To dtmembSMS.Rows.Count - 1
                        If dtmembSMS.Rows(m).Item("MsgLen") > clsSMSPack.smsLmt Then
                            w.Close()
                            uMsgE("Length of some messages exceeds " & clsSMSPack.smsLmt)
                            Cursor = Cursors.Default : Exit Sub
                        End If
                    Next
                    For cntr1 As Integer = 0 To dtmembSMS.Rows.Count - 1
                        totMsgCnt += dtmembSMS.Rows(cntr1).Item("MsgCount")
                    Next
                    cntCont = 0
                    ' When the total exceeds the balance, the user must confirm. sendSMS is set to
                    ' True only on the paths that actually call sendMsg.
                    If totMsgCnt > clsSMSPack.smsBal Then
                        If MessageBox.Show("Your SMS balance is " & clsSMSPack.smsBal & ".You are attempting to send " & CStr(totMsgCnt) & " messages.Do you want to send " & clsSMSPack.smsBal & " SMS ?", cnstFormCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                            sendSMS = True
                            sendMsg()
                        Else
                            uMsgI("Message not send.")
                        End If
                    Else
                        sendSMS = True
                        sendMsg()
                    End If
                    msgSend = 0
                    w.Close()

                    smsTabRefresh()
                    Cursor = Cursors.Default
                    ' The closing notice appears only when sendMsg ran; mobFlag chooses between
                    ' the warning and the success text.
                    If sendSMS Then
                        If mobFlag = True Then
                            uMsgE("Some messages are not delivered due to invalid Mobile No.")
                        Else
                            uMsgE("SMS sent successfully")
                        End If
                    End If
                    sendSMS = False
                End If
                Cursor = Cursors.Default
            Else
                If Not ValidSendEmail() Then Exit Sub
                'Display Message if any one of selected Users does not have EmailId
                Dim count1 As Integer = 0
                Dim count2 As Integer = 0
                For j As Integer = 0 To dgvMember.Rows.Count - 1
                    If dgvMember.Rows(j).Cells(0).Value = True Then
                        ' The email branch checks column 10 (Email Id) in the same way the SMS
                        ' branch checks column 9.
                        If IsDBNull(dgvMember.Item(10, j).Value) Then
                            count1 = 1
                        Else
                            count2 = 1
                        End If
                    End If
                Next
                If count1 = 1 And count2 = 0 Then
                    uMsgI("There is no Email Id for the selected Member")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                Cursor = Cursors.Default
                ' Email sends are logged through a separate "\LogEmail" path so they do not mix
                ' with the SMS log.
                w = OpenLogFile("\LogEmail")
                heading = "Send Date and Time       Email-Id        Name           Send Status         Message"
                LogWriteHeading(heading, w)
                contentFillEmail()
                w.Close()

                smsTabRefresh()
                If mailFlag = True Then
                    uMsgE("Some messages are not delivered due to invalid Email Id")
                Else
                    uMsgE("Email sent successfully")
                End If

            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the grid with a checkbox column at index 0 followed by ten header columns, so
    ''' Mobile No. falls at index 9 and Email Id at index 10. The checkbox column is hidden when
    ''' smsOption equals the same stored value that disables btnSMS in informCaption.
    ''' </summary>
    Private Sub initGrid()
        dgvMember.Columns.Clear()
        Dim col As New DataGridViewCheckBoxColumn
        dgvMember.Columns.Insert(0, col)
        col.HeaderText = "Select "
        If smsOption = "}xƒŠ|" Then
            dgvMember.Columns(0).Visible = False
            chkSelectAll.Visible = False
        Else
            dgvMember.Columns(0).Visible = True
            chkSelectAll.Visible = True
        End If
        uDgdfillHeader(dgvMember, "MemberId", "Sl.No.", "Name", "Membership No.", gInfo4Caption, gInfo5Caption, gInfo6Caption, "Address", "Mobile No.", "Email Id")
        dgvMember.Height = 234
        ' One branch for each of the eight on/off combinations of gShowInfo4, gShowInfo5 and
        ' gShowInfo6. A switched-off Info column gets weight 0 in its slot: index 5 for Info4, 6
        ' for Info5 and 7 for Info6.
        If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 1, 1, 1, 2, 1, 0)
            dgvMember.Height = 234
        ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 1, 1, 0, 2, 1, 0)
        ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 1, 0, 1, 2, 1, 0)
        ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 1, 0, 0, 2, 1, 0)
            dgvMember.Height = 243
        ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 0, 1, 1, 2, 1, 0)
            dgvMember.Height = 234
        ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 0, 1, 0, 2, 1, 0)
        ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 0, 0, 1, 2, 1, 0)
            dgvMember.Height = 243
        ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
            uDgdSetColumnWidthAuto(dgvMember, 0.5, 0, 0.5, 2, 1, 0, 0, 0, 2, 1, 0)
            dgvMember.Height = 243
        End If
        udgdColumnAlign(dgvMember, DataGridViewContentAlignment.MiddleCenter, 2, 0)
        udgdColumnAlign(dgvMember, DataGridViewContentAlignment.MiddleLeft, 1, 3, 4, 5, 6, 7, 8, 9, 10)
        udgdColumnNotSortable(dgvMember, 2, 1, 3, 4, 5, 6, 7, 8, 9, 10)
        dgvMember.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25, CType((System.Drawing.FontStyle.Bold), System.Drawing.FontStyle))
        ' Only the checkbox column stays editable; every other column is read-only.
        For Each cols In dgvMember.Columns
            If cols.Index <> 0 Then
                cols.ReadOnly = True
            Else
                cols.readonly = False
            End If
        Next
        ' refreshGrid runs last, so the checkbox column and chkSelectAll end up hidden whatever
        ' smsOption holds.
        refreshGrid()
    End Sub

    Private Sub refreshGrid()
        ' Clears the rows and adds 12 empty ones, clears dtMember and removes the highlight from
        ' the current cell.
        dgvMember.Rows.Clear() : dgvMember.Rows.Add(12) : dtMember.Clear() : dgvMember.CurrentCell.Selected = False
        dgvMember.Columns(0).Visible = False
        chkSelectAll.Visible = False
    End Sub

    ''' <summary>
    ''' Loads the display flags and captions through getRegistry, using "InformationN" when a
    ''' caption is empty. Only the first three captions go to labels; captions 4 to 6 become grid
    ''' headers in initGrid.
    ''' </summary>
    Private Sub informCaption()
        gShowInfo4 = CBool(getRegistry("SHOW_INFO4_IN_SELECTWINDOW"))
        gShowInfo5 = CBool(getRegistry("SHOW_INFO5_IN_SELECTWINDOW"))
        gShowInfo6 = CBool(getRegistry("SHOW_INFO6_IN_SELECTWINDOW"))
        gInfo1Caption = getRegistry("INFORMATION1CAPTION")
        gInfo2Caption = getRegistry("INFORMATION2CAPTION")
        gInfo3Caption = getRegistry("INFORMATION3CAPTION")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        If gInfo1Caption = vbNullString Then gInfo1Caption = "Information1"
        If gInfo2Caption = vbNullString Then gInfo2Caption = "Information2"
        If gInfo3Caption = vbNullString Then gInfo3Caption = "Information3"
        If gInfo4Caption = vbNullString Then gInfo4Caption = "Information4"
        If gInfo5Caption = vbNullString Then gInfo5Caption = "Information5"
        If gInfo6Caption = vbNullString Then gInfo6Caption = "Information6"
        lblInformation1.Text = gInfo1Caption
        lblInformation2.Text = gInfo2Caption
        lblInformation3.Text = gInfo3Caption

        ' btnSMS is disabled when smsOption equals one particular stored value and enabled for any
        ' other value.
        smsOption = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
        If smsOption = "}xƒŠ|" Then
            btnSMS.Enabled = False
        Else
            btnSMS.Enabled = True
        End If

    End Sub
End Class
