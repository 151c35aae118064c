' Runs the send-message tab of the member report form. It picks a message format, previews the
' composed text member by member, counts messages, and sends either SMS or email to members ticked
' in dgvMember. The handlers share form-level state such as flagload, startStr, msgStrg,
' strReplace, totMsgCnt, cntArray, the dtmembSMS table and the mobFlag and mailFlag error flags,
' so each handler resets the parts it relies on before calling the fill, count or send routines.
' Changing which grid rows are ticked hides tbSendSms and calls smsTabRefresh. Every handler
' passes exceptions to mdlMsgBox.errorTrap.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports System.IO


Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Does nothing unless flagload is 1, which lets tblFormatSettings refill the combo without
    ''' rebuilding the preview. It reloads the content through fillSmscontent, then picks one of two
    ''' modes. If SMScontentChange returns True, an editable rtxtSMSContent box sits over the
    ''' read-only preview and is seeded with strReplace. Otherwise startStr is built from msgStrg
    ''' plus the optional sender code.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        If flagload = 1 Then
            ReDim cntArray(0)
            lblMsgCount.Visible = False
            rtxtSMS.Clear()
            rtxtSMSContent.Clear()
            rtxtSMSContent.Visible = False
            fillSmscontent()
            totMsgCnt = 0
            rtxtSMS.BackColor = Color.FromArgb(215, 224, 238)
            If SMScontentChange(msgStrg, CLng(cmbFormat.SelectedValue)) Then
                rtxtSMS.ReadOnly = True
                rtxtSMSContent.Visible = True
                rtxtSMSContent.BringToFront()
                rtxtSMSContent.BringToFront()
                rtxtSMSContent.Text = strReplace
            Else
                ' The sender code is placed per senderPosition, separated by two carriage returns.
                ' For example, with senderCode "ABC" and position "Top", startStr becomes "ABC" &
                ' vbCr & vbCr & msgStrg. Any other position leaves msgStrg alone.
                If Me.clsDataset.IncludeSender = "1" And Me.clsDataset.senderPosition = "Top" Then
                    startStr = Me.clsDataset.senderCode & vbCr & vbCr & msgStrg
                ElseIf Me.clsDataset.IncludeSender = "1" And Me.clsDataset.senderPosition = "Bottom" Then
                    startStr = msgStrg & vbCr & vbCr & Me.clsDataset.senderCode
                Else
                    startStr = msgStrg
                End If
                rtxtSMSContent.Clear()
                rtxtSMSContent.Visible = False
            End If
            ' The preview is filled only when dtmembSMS has rows. firstMember is reset to 0 so
            ' btnPrev and btnNext start from the first member.
            If dtmembSMS.Rows.Count > 0 Then
                fillSMS(0, dtmembSMS)
                firstMember = 0
            End If
            lblSMSCount.Text = CStr(msgcount())
            rtxtSMS.ReadOnly = True
        End If
    End Sub

    Private Sub btnSmsTabRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSmsTabRefresh.Click
        Try
            smsTabRefresh()
            rtxtSMS.Focus()
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the preview as fStr, a space, the edited content, a space, then eStr, and stores
    ''' the edit in strReplace. With no format selected and blank content, the preview is cleared
    ''' instead of showing only the surrounding strings.
    ''' </summary>
    Private Sub rtxtSMSContent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtSMSContent.TextChanged
        Try
            If rtxtSMSContent.Enabled Then
                rtxtSMS.Text = fStr & " " & rtxtSMSContent.Text & " " & eStr
                strReplace = rtxtSMSContent.Text
                If cmbFormat.SelectedIndex = -1 And Trim(rtxtSMSContent.Text) = "" Then
                    rtxtSMS.Clear()
                End If
            End If
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the current format id to FrmCustomFormat through mdlStart.gSelCustomFormatID and
    ''' shows it modally. Only afterwards does it move the dialog, refill the combo and reselect the
    ''' id left in gSelCustomFormatID.
    ''' </summary>
    Private Sub tblFormatSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tblFormatSettings.Click
        Me.Cursor = Cursors.WaitCursor
        If cmbFormat.DroppedDown Then
            cmbFormat.DroppedDown = False
        End If
        Try
            lblMsgCount.Visible = False
            mdlStart.gSelCustomFormatID = CLng(cmbFormat.SelectedValue)
            My.Forms.FrmCustomFormat.ShowDialog()
            My.Forms.FrmCustomFormat.Location = New Point(tbSendSms.Left + Me.Left, tbSendSms.Top + Me.Top)
            My.Forms.FrmCustomFormat.BringToFront()
            ' flagload is 0 while the combo is refilled, so cmbFormat_SelectedIndexChanged skips
            ' its rebuild during the refill.
            flagload = 0
            mdlCombo.ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormName is null ", cmbFormat, mdlConnection.conMember, False, False, 2, "")
            flagload = 1
            ' The tab is refreshed when the combo still holds a value other than -1 and the dialog
            ' left gSelCustomFormatID at -1.
            If cmbFormat.SelectedValue <> -1L And mdlStart.gSelCustomFormatID = -1 Then
                smsTabRefresh()
            End If
            ' flagload is back to 1 here, so a changed selection runs the format handler. The
            ' global is then reset to -1 so a stale id is not carried into the next dialog.
            cmbFormat.SelectedValue = mdlStart.gSelCustomFormatID
            mdlStart.gSelCustomFormatID = -1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Try
            prevContact()
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            nextContact()
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the character and message count labels in step with the preview and hides the total.
    ''' With no format selected, whatever is typed becomes startStr, with trailing spaces removed.
    ''' </summary>
    Private Sub rtxtSMS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtSMS.TextChanged
        Try
            lblMsgLength.Text = CStr(Len(rtxtSMS.Text))
            lblSMSCount.Text = CStr(msgcount())
            lblMsgCount.Visible = False
            If cmbFormat.SelectedIndex = -1 Then
                startStr = RTrim(rtxtSMS.Text)
            End If
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub llbShowTotalSMS_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbShowTotalSMS.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            lblMsgCount.Visible = True
            ' cntArray is reset to a single zeroed element before contentFill and countTotSMS
            ' rebuild the counts.
            ReDim cntArray(0)
            If Not IsNothing(cntArray) Then
                Array.Clear(cntArray, 0, cntArray.Length)
            End If
            contentFill()
            countTotSMS()
            fillSMS(0, dtmembSMS)
            lblMsgCount.Visible = True
            ' With no format and an empty preview, the label shows lblSendTo's text instead of
            ' totMsgCnt.
            If cmbFormat.SelectedIndex = -1 And rtxtSMS.Text = "" Then
                lblMsgCount.Text = lblSendTo.Text
            Else
                lblMsgCount.Text = CStr(totMsgCnt)
            End If
            lblSMSCount.Text = CStr(msgcount())
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Sends SMS when rbtSMS is checked, the provider is active and isSendable passes. Otherwise it
    ''' sends email if ValidSendEmail passes.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Dim strHeading As String
            If rbtSMS.Checked Then
                If Me.clsSMSPack.activeProvider() AndAlso isSendable() Then
                    Me.Cursor = Cursors.WaitCursor
                    sendSMS = True
                    ' The log file is opened and given a heading before any check. It is closed
                    ' both on the over-limit exit and after sending.
                    w = OpenLogFile()
                    strHeading = " Send Date & Time         Mobile         Name                                              Send Status      Message "
                    LogWriteHeading(strHeading, w)
                    cntCont = 0
                    totMsgCnt = 0
                    contentFill()
                    ' Any member's MsgLen over smsLmt stops the send before any message goes out.
                    For m = 0 To dtmembSMS.Rows.Count - 1
                        If dtmembSMS.Rows(m)("MsgLen") > Me.clsSMSPack.smsLmt Then
                            w.Close()
                            mdlMsgBox.uMsgE("Length of some messages exceeds " & CStr(Me.clsSMSPack.smsLmt))
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Next
                    ' Sums each member's MsgCount. For example, rows with 1, 2 and 1 give
                    ' totMsgCnt 4. With smsBal 3, the user is asked whether to send 3 SMS.
                    ' Answering No sends nothing.
                    For i As Integer = 0 To dtmembSMS.Rows.Count - 1
                        totMsgCnt = CInt(totMsgCnt + dtmembSMS.Rows(i)("MsgCount"))
                    Next
                    cntCont = 0
                    sendSMS = True
                    If totMsgCnt > Me.clsSMSPack.smsBal Then
                        If MessageBox.Show("Your SMS balance is " & CStr(Me.clsSMSPack.smsBal) & ".You are attempting to send " & CStr(totMsgCnt) & " messages.Do you want to send " & CStr(Me.clsSMSPack.smsBal) & " SMS ?", cnstFormCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                            sendMsg()
                        Else
                            mdlMsgBox.uMsgI("Message not send.")
                        End If
                    Else
                        sendMsg()
                    End If
                    ' Resets the send state, closes the log and refreshes the tab whether or not
                    ' the user confirmed.
                    msgSend = 0
                    sendSMS = False
                    w.Close()
                    smsTabRefresh()
                    Me.Cursor = Cursors.Default
                End If
                ' mobFlag is checked even when the send block was skipped. It is cleared only when
                ' the grid ticks change.
                If mobFlag Then
                    mdlMsgBox.uMsgE("Some messages are not delivered due to invalid Mobile No.")
                End If
                Me.Cursor = Cursors.Default
            ElseIf ValidSendEmail() Then
                Dim noMailFound As Integer = 0
                Dim mailFound As Integer = 0
                ' Checks the ticked rows for a null value in column 11. The send stops only when
                ' every ticked row lacks an address. For example, one row without an address and
                ' one with an address still sends. With no rows ticked, both counters stay 0 and
                ' the send goes ahead.
                For i As Integer = 0 To dgvMember.Rows.Count - 1
                    If dgvMember.Rows(i).Cells(0).Value = True Then
                        If IsDBNull(dgvMember(11, i).Value) Then
                            noMailFound = 1
                        Else
                            mailFound = 1
                        End If
                    End If
                Next
                If noMailFound = 1 And mailFound = 0 Then
                    mdlMsgBox.uMsgI("There is no Email Id for the selected Member")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Me.Cursor = Cursors.Default
                ' The email log is opened with the "\LogEmail" argument. contentFillEmail does the
                ' sending, and mailFlag then selects the closing message.
                w = OpenLogFile("\LogEmail")
                strHeading = "Send Date and Time       Email-Id                                          Status         Message"
                LogWriteHeading(strHeading, w)
                contentFillEmail()
                w.Close()
                If mailFlag Then
                    mdlMsgBox.uMsgE("Some messages are not delivered due to invalid Email Id")
                Else
                    mdlMsgBox.uMsgE("Email Send Successfully")
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Any tick change clears dtmembSMS, hides the send tab, clears both error flags and re-enables
    ''' the filter controls. The tab must therefore be rebuilt before the next send.
    ''' </summary>
    Private Sub dgvMember_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMember.CellContentClick
        Try
            ' The edit is committed first so the loop below reads the checkbox's new value rather
            ' than the previous one.
            dgvMember.CommitEdit(DataGridViewDataErrorContexts.Commit)
            dtmembSMS.Rows.Clear()
            tbSendSms.Visible = False
            mobFlag = False
            mailFlag = False
            smsTabRefresh()
            mdlGeneral.uEnableControls(True, New Control() {ChkDOB, ChkDOJ, ChkDOR, chkResponsibilty, rbtnAll, rbtnLeft, rbtnMobile, rbtnOfficeAddr, rbtnOfficePh, rbtnPermanentAddr, rbtnPresent, rbtnPresentAddr, rbtnResPh, cboArea, cboBloodGroup, cboCaste, cboDistrict, cboGender, cboMaritalstatus, cboMemberType, cboReligion, ddlInformation1, ddlInformation2, ddlInformation3, btnView, btnPrint, btnRefresh, btnClose})
            ' chkSelectAll mirrors the grid and is set only if no row is unticked, so an empty
            ' grid leaves it checked. Setting it here does not retick the rows, because its
            ' handler acts only when chkSelectAll itself is the active control.
            Dim uncheckedFound As Integer = 0
            For i As Integer = 0 To dgvMember.Rows.Count - 1
                If dgvMember(0, i).Value = False Then
                    uncheckedFound = 1
                    Exit For
                End If
            Next
            If uncheckedFound = 0 Then
                chkSelectAll.Checked = True
            Else
                chkSelectAll.Checked = False
            End If
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the user changed chkSelectAll directly. The programmatic change from
    ''' dgvMember_CellContentClick is ignored this way.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If Not IsNothing(Me.ActiveControl) AndAlso Me.ActiveControl.Name = "chkSelectAll" Then
                tbSendSms.Visible = False
                mobFlag = False
                mailFlag = False
                smsTabRefresh()
                mdlGeneral.uEnableControls(True, New Control() {ChkDOB, ChkDOJ, ChkDOR, chkResponsibilty, rbtnAll, rbtnLeft, rbtnMobile, rbtnOfficeAddr, rbtnOfficePh, rbtnPermanentAddr, rbtnPresent, rbtnPresentAddr, rbtnResPh, cboArea, cboBloodGroup, cboCaste, cboDistrict, cboGender, cboMaritalstatus, cboMemberType, cboReligion, ddlInformation1, ddlInformation2, ddlInformation3, btnView, btnPrint, btnRefresh, btnClose})
                If dgvMember.Rows.Count <> 0 Then
                    If chkSelectAll.Checked Then
                        For i As Integer = 0 To dgvMember.Rows.Count - 1
                            dgvMember(0, i).Value = True
                        Next
                    Else
                        ' Unticking all rows also clears their row selection, while ticking all
                        ' rows leaves the selection as it is.
                        For i As Integer = 0 To dgvMember.Rows.Count - 1
                            dgvMember(0, i).Value = False
                            dgvMember.Rows(i).Selected = False
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
