' Drives the SMS-composing and member-filter parts of a WinForms report form. Choosing a format
' loads its template from CustomFormat. The CustomFormatDet rows around the editable row
' (ContentsId 2) are split into startStr and endStr, and the editable text goes to rtxtSMSContent,
' whose edits rebuild the preview in rtxtSMS. Paging and counting walk dtmembSMS, keeping the
' current row in firstMember and the running total in totMsgCnt. Filter controls refresh the
' member grid. They are gated by flagload, which is set to 1 after init on load and held at 0
' while the format combo is refilled, so handlers ignore selection changes fired during those
' fills.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Data.SqlClient
Partial Public Class frmOrganizationReport
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one log line from four fields, each passed through SetToLength with its own width: 18
    ''' for the mobile number, 15 for the status, and the name's and message's own lengths plus 5
    ''' and plus 10. The line then goes through saveSMSFile, which adds the date and time in front.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As System.IO.StreamWriter, ByVal mob As String, ByVal contName As String, ByVal sendStatus As String, ByVal strmsg As String)
        Dim LogMsg As String

        LogMsg = SetToLength(mob, 18, " ", "Right") & SetToLength(contName, Len(contName) + 5, " ", "Right") & SetToLength(sendStatus, 15, " ", "Right") & SetToLength(strmsg, Len(strmsg) + 10, " ", "Right")
        saveSMSFile(LogMsg, w)
    End Sub


    ''' <summary>
    ''' Resets the SMS tab through smsTabRefresh and puts focus back in the message editor; any
    ''' error is reported through errorTrap instead of escaping the click.
    ''' </summary>
    Private Sub btnSmsTabRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmsTabRefresh.Click
        Try
            smsTabRefresh()
            rtxtSMS.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when flagload is 1, so the combo fills during load and after the format editor
    ''' closes do not rebuild the message. The running state (cntArray, totMsgCnt, both text boxes)
    ''' is reset before the new template is applied.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        If flagload = 1 Then
            cntArray = New Integer(0) {}
            lblMsgCount.Visible = False
            rtxtSMS.Clear()
            rtxtSMSContent.Clear()
            rtxtSMSContent.Visible = False
            ' Must run before SMScontentChange, because it sets msgStrg, the template text passed
            ' in on the next lines.
            fillSmscontent()
            totMsgCnt = 0
            rtxtSMS.BackColor = Color.FromArgb(215, 224, 238)
            ' True means the format has an editable ContentsId 2 row: rtxtSMS becomes a read-only
            ' preview and only the editable part is shown for typing in rtxtSMSContent.
            If SMScontentChange(msgStrg, cmbFormat.SelectedValue) Then
                rtxtSMS.ReadOnly = True
                rtxtSMSContent.Visible = True
                rtxtSMSContent.BringToFront()
                rtxtSMSContent.BringToFront()
                rtxtSMSContent.Text = strReplace
            Else
                ' Without an editable row the whole template is the start text, and the sender
                ' code goes above or below it after two carriage returns, e.g. code, blank line,
                ' then template for "Top".
                If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
                    startStr = clsDataset.senderCode & vbCr & vbCr & msgStrg
                ElseIf clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
                    startStr = msgStrg & vbCr & vbCr & clsDataset.senderCode
                Else
                    startStr = msgStrg
                End If
                rtxtSMSContent.Clear()
                rtxtSMSContent.Visible = False
            End If


            ' Previews the first member when there are any, and resets firstMember so nextContact
            ' and prevContact page from row 0.
            If dtmembSMS.Rows.Count > 0 Then
                fillSMS(0, dtmembSMS)
                firstMember = 0

            End If
            lblSMSCount.Text = msgcount()
            rtxtSMS.ReadOnly = True
        End If

    End Sub

    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As StreamWriter)
        LogWriteSMS(strMsg, w)
    End Sub

    ''' <summary>
    ''' Writes a line break first, then the entry with the short date and time in front, fitted by
    ''' SetToLength to widths of 12 and 10.
    ''' </summary>
    Public Sub LogWriteSMS(ByVal logMessage As String, ByVal w As System.IO.TextWriter)
        w.Write(vbCrLf)

        Dim strDate As String
        Dim strTime As String
        strDate = Date.Now.ToShortDateString
        strTime = Date.Now.ToShortTimeString

        logMessage = SetToLength(strDate, 12, " ", "Right") & SetToLength(strTime, 10, " ", "Right") & logMessage
        ' Flushing after each entry puts every line in the file as it is written, even if the
        ' writer is never closed.
        w.WriteLine("{0}", logMessage)
        ' Update the underlying file.
        w.Flush()

    End Sub

    ''' <summary>
    ''' Moves the preview one member forward: the loop body runs at most once and exits, so with 3
    ''' rows and firstMember at 2 the range 3 to 2 is empty and the preview stays on the last
    ''' member.
    ''' </summary>
    Private Sub nextContact()
        Dim totMsgCount As Long
        ' The total is saved here and written back after fillSMS, so paging through previews
        ' leaves totMsgCnt unchanged.
        totMsgCount = totMsgCnt
        For i As Integer = firstMember + 1 To dtmembSMS.Rows.Count - 1
            firstMember = i

            fillSMS(i, dtmembSMS)
            totMsgCnt = totMsgCount

            Exit For
        Next
        lblSMSCount.Text = msgcount()
    End Sub

    ''' <summary>
    ''' Mirror of nextContact going backward; at firstMember 0 the range -1 down to 0 is empty, so
    ''' nothing changes.
    ''' </summary>
    Private Sub prevContact()
        Dim totMsgCount As Long
        totMsgCount = totMsgCnt
        For i As Integer = firstMember - 1 To 0 Step -1
            firstMember = i
            fillSMS(i, dtmembSMS)
            totMsgCnt = totMsgCount
            Exit For
        Next
        lblSMSCount.Text = msgcount()
    End Sub

    ''' <summary>
    ''' Loads the selected format's template text from CustomFormat into rtxtSMS and keeps a copy in
    ''' msgStrg as the base for the sender and split logic.
    ''' </summary>
    Private Sub fillSmscontent()
        Dim strQuery As String
        Dim scmd As New SqlCommand
        Dim sadp As New SqlDataAdapter
        Dim dTable As New DataSet

        strQuery = "SELECT FormatId,CustomContent FROM CustomFormat WHERE FormatId=" & strSQL(cmbFormat.SelectedValue)
        scmd = New SqlCommand(strQuery, conMember)
        sadp = New SqlDataAdapter(scmd)
        sadp.Fill(dTable)
        ' Takes the first returned row; the query filters on one FormatId, so at most that
        ' format's row is read.
        rtxtSMS.Text = dTable.Tables(0).Rows(0)("CustomContent")
        msgStrg = rtxtSMS.Text
    End Sub


    ''' <summary>
    ''' Computes and shows the total message count for all members in dtmembSMS, then re-previews
    ''' the first member.
    ''' </summary>
    Private Sub llbShowTotalSMS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbShowTotalSMS.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            lblMsgCount.Visible = True
            ' cntArray is replaced with a fresh one-element array, so the Array.Clear that follows
            ' works on that new array.
            cntArray = New Integer(0) {}

            If Not IsNothing(cntArray) Then
                Array.Clear(cntArray, 0, cntArray.Length)
            End If

            contentFill()
            countTotSMS()
            fillSMS(0, dtmembSMS)
            lblMsgCount.Visible = True
            ' With no format chosen and an empty editor there is no message to count, so the label
            ' shows the lblSendTo text instead of totMsgCnt.
            If cmbFormat.SelectedIndex = -1 And rtxtSMS.Text = "" Then
                lblMsgCount.Text = lblSendTo.Text
            Else
                lblMsgCount.Text = totMsgCnt
            End If

            lblSMSCount.Text = msgcount()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Sums the MsgCount column over every row and skips DBNull cells; rows of 2, null and 3 give
    ''' 5, and an empty table gives 0.
    ''' </summary>
    Private Sub countTotSMS()
        Dim i As Integer
        totMsgCnt = 0
        For i = 0 To dtmembSMS.Rows.Count - 1
            If Not IsDBNull(dtmembSMS.Rows(i).Item("MsgCount")) Then
                totMsgCnt = totMsgCnt + dtmembSMS.Rows(i).Item("MsgCount")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the custom-format editor as a modal dialog and then reloads the format list, keeping
    ''' the selection in gSelCustomFormatID.
    ''' </summary>
    Private Sub tblFormatSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblFormatSettings.Click
        Dim fmt As FrmCustomFormat
        Me.Cursor = Cursors.WaitCursor
        If cmbFormat.DroppedDown Then
            cmbFormat.DroppedDown = False
        End If
        Try
            lblMsgCount.Visible = False
            gSelCustomFormatID = cmbFormat.SelectedValue
            fmt = New FrmCustomFormat
            fmt.hidefields("O")
            fmt.StartPosition = FormStartPosition.Manual
            ' Adds the form's screen position to the tab's offset, placing the dialog over the SMS
            ' tab.
            fmt.Location = New Point(tbSendSms.Left + Me.Left, tbSendSms.Top + Me.Top)
            fmt.BringToFront()
            fmt.ShowDialog()
            fmt.Dispose()
            ' flagload is 0 during the refill so cmbFormat_SelectedIndexChanged does not rebuild
            ' the message mid-fill. The Finally block restores 1 even if the fill throws.
            flagload = 0
            Try
                ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormName is null ", cmbFormat, conMember, False, False, 2, "")
            Finally
                flagload = 1
            End Try
            ' If the shared id comes back as -1 while the refilled combo still has a selection,
            ' the SMS tab is reset.
            If cmbFormat.SelectedValue <> -1 And gSelCustomFormatID = -1 Then
                smsTabRefresh()
            End If

            ' With flagload back at 1, setting the value here can raise
            ' cmbFormat_SelectedIndexChanged and reload the chosen template. The id is then reset
            ' to -1.
            cmbFormat.SelectedValue = gSelCustomFormatID
            gSelCustomFormatID = -1


            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub lnkSMSBal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked
        Try
            If clsSMSPack.showSMSBalance() Then
                frmShowSMSBalance.ShowDialog()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' A change to a member's selection cell invalidates the prepared SMS: the member table is
    ''' cleared, the SMS tab is hidden and the filter controls are re-enabled.
    ''' </summary>
    Private Sub dgvMember_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMember.CellContentClick
        Try
            Dim i As Integer


            ' Commits the pending check-box edit so the loop below reads the new value, not the
            ' one before the click.
            dgvMember.CommitEdit(DataGridViewDataErrorContexts.Commit)
            dtmembSMS.Rows.Clear()
            tbSendSms.Visible = False
            mobFlag = False
            smsTabRefresh()
            uEnableControls(True, ChkDOJ, ChkDOR, rbtnAll, rbtnLeft, rbtnPresent, cboArea, cboDistrict, cboMemberType, _
                                ddlInformation1, ddlInformation2, ddlInformation3, btnView, btnPrint, _
                                btnRefresh, btnClose)

            Dim count As Integer = 0

            ' The select-all box ends up checked only if no row's first cell is False. An empty
            ' grid leaves count at 0, so it is checked.
            For i = 0 To dgvMember.Rows.Count - 1
                If dgvMember.Item(0, i).Value = False Then
                    count = 1
                    Exit For
                End If
            Next

            If count = 0 Then
                chkSelectAll.Checked = True
            Else
                chkSelectAll.Checked = False
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the length label and message count current. With no format chosen, the right-trimmed
    ''' typed text becomes startStr.
    ''' </summary>
    Private Sub rtxtSMS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtxtSMS.TextChanged
        Try
            lblMsgLength.Text = Len(rtxtSMS.Text)
            lblSMSCount.Text = msgcount()
            lblMsgCount.Visible = False
            If cmbFormat.SelectedIndex = -1 Then
                startStr = RTrim(rtxtSMS.Text)
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' When the content box is enabled, rtxtSMS is rebuilt as fStr, the typed text and eStr joined
    ''' by single spaces. For example, "Dear", "meeting at six" and "Thanks" give "Dear meeting at
    ''' six Thanks".
    ''' </summary>
    Private Sub rtxtSMSContent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtxtSMSContent.TextChanged
        Try
            If rtxtSMSContent.Enabled Then
                rtxtSMS.Text = fStr & " " & rtxtSMSContent.Text & " " & eStr
                strReplace = rtxtSMSContent.Text
                ' With no format and only blanks typed, the preview is cleared instead of showing
                ' the surrounding text alone.
                If cmbFormat.SelectedIndex = -1 And Trim(rtxtSMSContent.Text) = "" Then
                    rtxtSMS.Clear()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Resets startStr, endStr and strReplace, then rebuilds them from the format's rows. Returns
    ''' True only when the format has an editable ContentsId 2 row.
    ''' </summary>
    Private Function SMScontentChange(ByVal msgStrg As String, ByVal formatId As Long)
        startStr = ""
        endStr = ""
        strReplace = ""
        clsDataset.selectSalute()
        ' A top sender code is put into startStr before retriveDatas appends the leading rows
        ' after it.
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
            startStr = clsDataset.senderCode & vbCr & vbCr
        End If
        If isCustFmtDet(formatId) Then
            retriveDatas(formatId)
            ' A bottom sender code goes after everything retriveDatas added to endStr.
            If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
                endStr = endStr & vbCr & vbCr & clsDataset.senderCode
            End If

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks whether the format has a row with ContentsId 2. ExecuteScalar returns Nothing when no
    ''' row matches, which converts to 0 in the Byte, giving False.
    ''' </summary>
    Private Function isCustFmtDet(ByVal formatId As Integer)
        Dim cmd As SqlCommand
        Dim found As Byte
        Dim strSql As String

        strSql = "SELECT 1 FROM CustomFormatDet WHERE FormatId=" & formatId & " AND ContentsId=2"
        cmd = New SqlCommand(strSql, conMember)
        found = cmd.ExecuteScalar()
        If found = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Walks the format's rows in SlOrder. Rows before the ContentsId 2 row append to startStr,
    ''' rows after it append to endStr, and the ContentsId 2 row's text becomes strReplace.
    ''' </summary>
    Public Function retriveDatas(ByVal formatId As Long)
        Dim strSql As String
        Dim cmd As New SqlCommand
        Dim adp As New SqlDataAdapter
        ' This local DataSet shares the name of the shared clsDataset, so inside this method every
        ' clsDataset reference means the query result.
        Dim clsDataset As New DataSet
        Dim flag As Integer
        strSql = "SELECT * FROM dbo.CustomFormatDet WHERE FormatId=" & formatId & " ORDER BY SlOrder"
        cmd = New SqlCommand(strSql, conMember)
        adp = New SqlDataAdapter(cmd)
        adp.Fill(clsDataset)
        For i As Integer = 0 To clsDataset.Tables(0).Rows.Count - 1
            ' Example: rows with ids 1 "Dear", 11, 2 "Hello", 3 "Regards" give startStr " Dear
            ' {Name}", strReplace "Hello" and endStr " Regards".
            If clsDataset.Tables(0).Rows(i)("ContentsId") = 2 Then
                strReplace = clsDataset.Tables(0).Rows(i)("Contents")
                flag = 1
            ElseIf flag = 0 Then
                ' Ids below 9 contribute their stored Contents text. Ids above 8 contribute a
                ' field placeholder from SmsShowFormat.
                If clsDataset.Tables(0).Rows(i)("ContentsId") < 9 Then
                    startStr = startStr & " " & clsDataset.Tables(0).Rows(i)("Contents")
                End If
                If clsDataset.Tables(0).Rows(i)("ContentsId") > 8 Then
                    startStr = startStr & " " & SmsShowFormat(clsDataset.Tables(0).Rows(i)("ContentsId"))
                End If
            Else
                If clsDataset.Tables(0).Rows(i)("ContentsId") < 9 Then
                    endStr = endStr & " " & clsDataset.Tables(0).Rows(i)("Contents")
                End If
                If clsDataset.Tables(0).Rows(i)("ContentsId") > 8 Then
                    endStr = endStr & " " & SmsShowFormat(clsDataset.Tables(0).Rows(i)("ContentsId"))
                End If
            End If

        Next
    End Function

    ''' <summary>
    ''' Maps a content id to a brace placeholder such as {Name}; only the membership number gets a
    ''' trailing space. Ids not listed, such as 10 or 13, return Nothing, which adds nothing when
    ''' concatenated.
    ''' </summary>
    Private Function SmsShowFormat(ByVal contentsId As Integer) As String
        If contentsId = 9 Then
            Return "{" & "MembershipNo" & "}" & " "
        ElseIf contentsId = 11 Then
            Return "{" & "Name" & "}"
        ElseIf contentsId = 12 Then
            Return "{" & "PermanentAddress" & "}"
        ElseIf contentsId = 14 Then
            Return "{" & "Area" & "}"
        ElseIf contentsId = 15 Then
            Return "{" & "District" & "}"
        ElseIf contentsId = 28 Then
            Return "{" & "MemberType" & "}"
        ElseIf contentsId = 22 Then
            Return "{" & "PhoneNo" & "}"
        ElseIf contentsId = 26 Then
            Return "{" & "Email" & "}"
        ElseIf contentsId = 29 Then
            Return "{" & "Date of joining" & "}"
        End If
    End Function

    ''' <summary>
    ''' flagload is set only after init returns, so selection events raised while init fills the
    ''' combos are ignored by the handlers that check it.
    ''' </summary>
    Private Sub frmOrganizationReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            flagload = 1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds and refills the member grid only when isViewable allows it; select-all is unchecked
    ''' first because the new rows start from a fresh grid.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If isViewable() Then
                chkSelectAll.Checked = False
                initGrid()
                fillGrid()
                dgvMember.Enabled = True
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try


    End Sub

    ''' <summary>
    ''' The ActiveControl check limits restyling and refreshing to the button the user clicked. When
    ''' another button is clicked, this one's change event finds a different active control and is
    ''' skipped. The checked button is then bolded and the other two set to regular.
    ''' </summary>
    Private Sub rbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnAll.CheckedChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "rbtnAll" Then
                    If rbtnAll.Checked Then
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    Else
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    End If
                    refreshGrid()


                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for the present-members option: only the clicked button restyles all three and
    ''' refreshes the grid.
    ''' </summary>
    Private Sub rbtnPresent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPresent.CheckedChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "rbtnPresent" Then
                    If rbtnPresent.Checked Then
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    Else
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    End If
                    refreshGrid()

                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the left-members option.
    ''' </summary>
    Private Sub rbtnLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLeft.CheckedChanged

        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "rbtnLeft" Then
                    If rbtnLeft.Checked Then
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    Else
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    End If
                    refreshGrid()

                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The joining-date pickers are enabled only while the box is checked, and the grid refreshes
    ''' to apply or drop that range. This happens only when the user toggled the box.
    ''' </summary>
    Private Sub ChkDOJ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDOJ.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "ChkDOJ" Then
                If Not ChkDOJ.Checked Then
                    uEnableControls(False, dtpFromDOJ, dtpToDOJ)
                Else
                    uEnableControls(True, dtpFromDOJ, dtpToDOJ)
                End If
                refreshGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same handling for the DOR date range and its two pickers.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkDOR.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "ChkDOR" Then
                If Not ChkDOR.Checked Then
                    uEnableControls(False, dtpFromDOR, dtpToDOR)
                Else
                    uEnableControls(True, dtpFromDOR, dtpToDOR)
                End If
                refreshGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any Area value other than -9998 clears arrayId, removes the stored Area custom entries
    ''' through contentDelete, refreshes the grid and hides the custom list panel. The value -9998
    ''' instead opens the shared custom list for Area and records it in ctrl and cmbString.
    ''' </summary>
    Private Sub cboArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        Try

            If flagload = 1 Then
                ctrl = cboArea
                If cboArea.SelectedValue <> -9998 Then

                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.Area)

                    refreshGrid()

                    pnlCustom.Visible = False


                Else
                    listCheck(clscustomarray.Area, cboArea)
                    showSelectCustom(cboArea)
                    ' The shared list panel is resized to match this combo; the Information combos
                    ' use narrower widths.
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.Area
                End If


            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as cboArea for District: a normal value clears the District custom entries and
    ''' refreshes, and -9998 opens the shared list at the wider size.
    ''' </summary>
    Private Sub cboDistrict_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDistrict.SelectedIndexChanged
        Try

            If flagload = 1 Then
                ctrl = cboDistrict
                If cboDistrict.SelectedValue <> -9998 Then

                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.District)

                    refreshGrid()

                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.District, cboDistrict)
                    showSelectCustom(cboDistrict)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.District
                End If

            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for Information1, opening the list at the narrower 190/192/189 widths.
    ''' </summary>
    Private Sub ddlInformation1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlInformation1.SelectedIndexChanged
        Try

            If flagload = 1 Then
                ctrl = ddlInformation1
                If ddlInformation1.SelectedValue <> -9998 Then


                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.Information1)

                    refreshGrid()

                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Information1, ddlInformation1)
                    showSelectCustom(ddlInformation1)

                    lstCustom.Width = 190
                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.Information1

                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for Information2, with the narrower list widths.
    ''' </summary>
    Private Sub ddlInformation2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlInformation2.SelectedIndexChanged
        Try

            If flagload = 1 Then
                ctrl = ddlInformation2
                If ddlInformation2.SelectedValue <> -9998 Then

                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.Information2)

                    refreshGrid()

                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Information2, ddlInformation2)
                    showSelectCustom(ddlInformation2)

                    lstCustom.Width = 190


                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.Information2
                End If


            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow for Information3, with the narrower list widths.
    ''' </summary>
    Private Sub ddlInformation3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlInformation3.SelectedIndexChanged
        Try

            If flagload = 1 Then
                ctrl = ddlInformation3
                If ddlInformation3.SelectedValue <> -9998 Then


                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.Information3)

                    refreshGrid()

                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Information3, ddlInformation3)
                    showSelectCustom(ddlInformation3)

                    lstCustom.Width = 190


                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.Information3
                End If

            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


End Class
