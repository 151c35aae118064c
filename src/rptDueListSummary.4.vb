' Drives a due-list form: btnView fills the grid, and an SMS or email panel sends messages built
' from saved custom formats to the checked members. smsMessageLoad builds each member's text by
' putting row values into the placeholder codes held in ds, then stores the text, its length and a
' message count back on that row of dtSMS. btnSend_Click checks contact details, opens the log
' writer in the shared field w, rejects over-length messages, totals the counts and calls sendMsg,
' which sends row by row up to the balance and logs each attempt through setTextTOFile and
' LogWriteSMS. The shared fields sendSMS, msgSend, mobFlag and mailFlag carry state between these
' steps and are reset around each send.
Imports System.Data.SqlClient
Imports MembershipManagement.mdlConnection
Imports MembershipManagement.mdlMsgBox
Imports MembershipManagement.mdlDatabase
Imports MembershipManagement.mdlGeneral
Imports MembershipManagement.mdlTextBox
Imports MembershipManagement.mdlCheckbox
Imports MembershipManagement.mdlCustomFormat
Imports MembershipManagement.mdlListView
Imports MembershipManagement.mdlGeneralSMS
Imports MembershipManagement.SMSModule
Imports System.IO
Partial Public Class rptDueListSummary
    Inherits Form


#Region "smsMessageLoad"
    ''' <summary>
    ''' For each dtSMS row, the first seven columns are copied into the Code1 column of ds's first
    ''' table, so row r of that table takes column r. Then every Code placeholder in startStr and
    ''' endStr is replaced with its Code1 value. The result is joined around strReplace, trimmed
    ''' into txtSMSPreview and written back as SMS, MsgLen and MsgCount. The method needs
    ''' ds.Tables(0) to have at least seven rows and each dtSMS row at least seven columns. ds is
    ''' cleared and content() is called before the next member.
    ''' </summary>
    Private Sub smsMessageLoad()
        Dim sqlcmd As New SqlCommand
        Dim adp As New SqlDataAdapter
        Dim tblDueDetails As New DataTable
        Dim k As Integer

        For l = 0 To dtSMS.Rows.Count - 1
            ' fStr and eStr restart from the unchanged templates for every member, so one member's
            ' values never carry into the next message.
            fStr = startStr
            eStr = endStr

            ' The column order of dtSMS must match the order of the code rows. For example, column
            ' 2 of the member row fills Code1 of ds row 2, and is substituted wherever that row's
            ' Code appears.
            For r = 0 To 6
                If Not IsDBNull(dtSMS.Rows(l).Item(r)) Then
                    ds.Tables(0).Rows(r).Item("Code1") = dtSMS.Rows(l).Item(r)

                Else
                    ' A single space keeps Code1 from being DBNull, so the loop below takes its
                    ' replace branch for this code instead of the removal branch.
                    ds.Tables(0).Rows(r).Item("Code1") = " "

                End If

            Next

            For k = 0 To ds.Tables(0).Rows.Count - 1
                If Not IsDBNull(ds.Tables(0).Rows(k).Item("Code1")) Then
                    ' Replace swaps every occurrence of the code in both halves. For example, with
                    ' Code "<A>" and Code1 "10", a template "Due <A>" becomes "Due 10".
                    fStr = Replace(fStr, ds.Tables(0).Rows(k).Item("Code").ToString(), ds.Tables(0).Rows(k).Item("Code1").ToString())
                    eStr = Replace(eStr, ds.Tables(0).Rows(k).Item("Code").ToString(), ds.Tables(0).Rows(k).Item("Code1").ToString())
                    ' The preview is rebuilt on each pass, so only the text after the last code is
                    ' replaced matters for what is stored.
                    txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)

                Else

                    ' A code whose Code1 is DBNull is removed from the text, so no raw placeholder
                    ' stays in the message.
                    fStr = Replace(fStr, ds.Tables(0).Rows(k).Item("Code").ToString(), "")
                    eStr = Replace(eStr, ds.Tables(0).Rows(k).Item("Code").ToString(), "")
                    txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)

                End If
            Next

            ' Clearing a whitespace-only preview stores SMS as an empty string, which sendMsg
            ' treats as nothing to send.
            If Trim(txtSMSPreview.Text) = "" Then
                txtSMSPreview.Clear()
            End If
            dtSMS.Rows(l).Item("SMS") = Trim(txtSMSPreview.Text)

            ' Calling msgcount function 
            dtSMS.Rows(l).Item("MsgLen") = txtSMSPreview.Text.Length
            ' The row's cost against the balance is msgcount() times MobCount. For example, a
            ' result of 2 for a row with MobCount 3 gives a MsgCount of 6.
            dtSMS.Rows(l).Item("MsgCount") = msgcount() * dtSMS.Rows(l).Item("MobCount")
            ds.Clear()
            content()
            firstMember = l
        Next
    End Sub
#End Region
    '-------------------------------Sending SMS-----------------------------------------------
#Region "Sending SMS"
    ''' <summary>
    ''' Does nothing unless btnSend_Click has set sendSMS. Rows are visited in dtSMS order. A row is
    ''' sent when its MobileNo passes checkMobileCodeValid (when clsSMSPack.includeCode is "Y") or
    ''' checkMobileValid (otherwise), and its SMS text is not empty. The row's MsgCount is added to
    ''' msgSend before the provider call, so the count is spent whether the call returns True or
    ''' False. Every attempt is written to the open log writer w.
    ''' </summary>
    Private Sub sendMsg()

        If sendSMS Then

            ' lblSendTo goes from the row count shown in the panel to the number of messages the
            ' provider reported as sent.
            lblSendTo.Text = 0
            Dim status As Boolean
            Dim sendStatus As String
            For i = 0 To dtSMS.Rows.Count - 1
                If clsSMSPack.includeCode = "Y" Then
                    If Not IsDBNull(dtSMS.Rows(i).Item("MobileNo")) Then
                        status = checkMobileCodeValid(dtSMS.Rows(i).Item("MobileNo"))
                    Else
                        status = False
                    End If

                    If status = False Then
                        ' Only this branch raises mobFlag. btnSend_Click reads it to report
                        ' undelivered messages caused by invalid numbers.
                        mobFlag = True
                    End If
                Else
                    If Not IsDBNull(dtSMS.Rows(i).Item("MobileNo")) Then
                        status = checkMobileValid(dtSMS.Rows(i).Item("MobileNo"))
                    Else
                        status = False
                    End If
                End If
                ' Rows with an invalid or missing number, or with empty text, are skipped without
                ' being counted or logged.
                If status = True And (dtSMS.Rows(i).Item("SMS") <> "") Then
                    ' A row is sent only when its count still fits in smsBal. For example, with a
                    ' balance of 10 and 9 already sent, a 3-count row does not go.
                    If msgSend + dtSMS.Rows(i).Item("MsgCount") <= clsSMSPack.smsBal Then
                        msgSend += dtSMS.Rows(i).Item("MsgCount")

                        If clsSMSPack.sendSMSGeneral(dtSMS.Rows(i).Item("MobileNo"), dtSMS.Rows(i).Item("SMS"), "") = True Then
                            sendStatus = "Send"
                            ' The label text is converted to a number, increased by one and stored
                            ' back as text.
                            lblSendTo.Text = lblSendTo.Text + 1
                        Else
                            sendStatus = "Not send"
                        End If

                        ' Both successful and failed sends are logged with the member name and the
                        ' text that was attempted.
                        setTextTOFile(w, dtSMS.Rows(i).Item("MobileNo"), dtSMS.Rows(i).Item("MemberName"), sendStatus, dtSMS.Rows(i).Item("SMS"))

                    Else
                        ' Reaching the cap stops the whole loop, so later rows are not tried even
                        ' when their count would still fit.
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
#End Region

#Region "Set text to log file"
    ''' <summary>
    ''' Lays out one log record as columns through SetToLength, using a space fill and the "Right"
    ''' setting. The mobile number gets width 18 and the status gets width 15. The name and message
    ''' get their own lengths plus 5 and plus 10, so those two columns do not line up from record to
    ''' record.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As StreamWriter, ByVal mob As String, ByVal strname As String, ByVal strmsgstatus As String, ByVal strmsg As String)
        Dim strHead As String
        Dim headStr As String = " "
        Dim headPos As String = "Right"
        strHead = SetToLength(mob, 18, headStr, headPos) & SetToLength(strname, Len(strname) + 5, headStr, headPos) & SetToLength(strmsgstatus, 15, headStr, headPos) & SetToLength(strmsg, Len(strmsg) + 10, headStr, headPos)
        saveSMSFile(strHead, w)
    End Sub
#End Region

#Region "function for Saving message in file"
    ''' <summary>
    ''' Passes the record on to LogWriteSMS. Note that the two arguments are given in the opposite
    ''' order.
    ''' </summary>
    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As StreamWriter)
        LogWriteSMS(strMsg, w)
    End Sub
#End Region
#Region "Write SMS log entry"
    ''' <summary>
    ''' Starts a new line, then writes the record prefixed by the current short date at width 14 and
    ''' the short time at width 10. Flushing after each record keeps earlier records in the file if
    ''' a later send throws partway through a batch.
    ''' </summary>
    Public Sub LogWriteSMS(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbNewLine)
        Dim strsmsdate As String = Date.Now.ToShortDateString
        Dim strsmstime As String = Date.Now.ToShortTimeString
        logMessage = SetToLength(strsmsdate, 14, " ", "Right") & SetToLength(strsmstime, 10, " ", "Right") & logMessage
        w.WriteLine("{0}", logMessage)
        ' Update the underlying file.
        w.Flush()
    End Sub
#End Region
#Region " Common "
    ''' <summary>
    ''' Runs init and then prepares the format combo. When a global format id is preset (not -1),
    ''' initCombo runs only if that id has detail rows for this form's caption, and the id is
    ''' selected in either case. With no preset id, initCombo always runs.
    ''' </summary>
    Private Sub rptDueListSummary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            If gSelCustomFormatID <> CLng(-1) Then
                If isExistingRecord("CustomFormat CF INNER JOIN CustomFormatDet CFD On CF.FormatId=CFD.FormatId", _
                        "CF.FormatId=" & gSelCustomFormatID & " And FormName=" & strSQL(cnstFormCaption)) Then
                    initCombo()
                End If
                ddlSMSFormat.SelectedValue = gSelCustomFormatID
            Else
                initCombo()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region
#Region " View "
#Region " Buttons "
    ''' <summary>
    ''' The grid and dueDt are emptied before initGrid and view run, so viewing again replaces the
    ''' list instead of adding to it. The grid is enabled again here after the SMS panel disabled
    ''' it.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            dgvDueList.Rows.Clear()
            dueDt.Rows.Clear()
            initGrid()
            view()
            dgvDueList.Enabled = True
            chkSelectAll.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The preview opens only when the grid has rows; otherwise the user gets an error message.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If dgvDueList.RowCount > 0 Then
                rptPreviewDueList.Show()
                rptPreviewDueList.BringToFront()
            Else
                uMsgE("No Data To Print")
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region " KeyDown "

    Private Sub rptDueListSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

#End Region

#End Region

#Region " Format Setting "
    ''' <summary>
    ''' After isValidSMSorEmail passes, a login dialog is shown modally, and the grid is disabled
    ''' before its result is checked. A pwdValid of 1 opens the send panel, locks both filter groups
    ''' and shows the dtSMS row count in the two counters. Any other result hides the panel, unlocks
    ''' the groups and sets the counters to 0. brnSendSMSCancel_Click and btnView_Click enable the
    ''' grid again.
    ''' </summary>
    Private Sub btnSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS.Click
        Try
            If isValidSMSorEmail() Then

                frmSMSUserLoginvb.ShowDialog()
                frmSMSUserLoginvb.BringToFront()
                dgvDueList.Enabled = False

                If frmSMSUserLoginvb.pwdValid = 1 Then

                    refreshSMSFormat()
                    rbtSMS.Checked = True
                    lnkSMSBal.Visible = True
                    tbSendSMS.Visible = True
                    tbSendSMS.BringToFront()
                    ddlSendSMSFormat.Focus()

                    GroupBox1.Enabled = False
                    GroupBox2.Enabled = False
                    lblSendingTo.Text = dtSMS.Rows.Count
                    lblSendTo.Text = dtSMS.Rows.Count

                Else
                    tbSendSMS.Visible = False
                    GroupBox1.Enabled = True
                    GroupBox2.Enabled = True
                    lblSendingTo.Text = 0
                    lblSendTo.Text = 0

                End If


            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    ''' <summary>
    ''' Sends by SMS when rbtSMS is checked and by email otherwise. Each path first makes sure that
    ''' the checked rows have contact details. It then opens a log file, sends, closes the log,
    ''' refreshes the format panel and reports the outcome. Both mobFlag and mailFlag are cleared
    ''' first so that the result message reflects only this send.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            mobFlag = False
            mailFlag = False
            Dim strhead As String
            Dim mobBlankFlag, mobCount As Integer
            mobBlankFlag = 0
            mobCount = 0

            If rbtSMS.Checked = True Then

                ' Column 10 holds the mobile number. Among checked rows, a blank or DBNull number
                ' sets mobBlankFlag, and any other value sets mobCount.
                For s = 0 To dgvDueList.Rows.Count - 1
                    If dgvDueList.Rows(s).Cells(0).Value = True Then
                        If IsDBNull(dgvDueList.Rows(s).Cells(10).Value) OrElse String.IsNullOrWhiteSpace(dgvDueList.Rows(s).Cells(10).Value) Then
                            mobBlankFlag = 1
                        Else
                            mobCount = 1
                        End If
                    End If
                Next
                ' The send stops only when every checked row lacks a number. For example, three
                ' checked rows with one number among them still go ahead. With no rows checked,
                ' both flags stay 0 and the send goes ahead.
                If mobBlankFlag = 1 And mobCount = 0 Then
                    uMsgI("There is no MobileNo. for the selected Member")
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If clsSMSPack.activeProvider Then
                    If isValidSMS() Then
                        If isValidSend() Then

                            ' The log writer is stored in the shared field w, because sendMsg
                            ' writes through it. It must be open before sendMsg runs and closed on
                            ' every exit, including the length check below.
                            w = OpenLogFile()

                            strhead = "Send         Date & Time   Mobile           Name               Send Status         Message "
                            LogWriteHeading(strhead, w)
                            cntCont = 0
                            totMsgCnt = 0

                            contentFill()

                            If dtSMS.Rows.Count > 0 Then
                                For m = 0 To dtSMS.Rows.Count - 1
                                    ' A single message over clsSMSPack.smsLmt cancels the whole
                                    ' batch before anything is sent.
                                    If dtSMS.Rows(m).Item("MsgLen") > clsSMSPack.smsLmt Then
                                        w.Close()
                                        uMsgE("Length Of some messages exceeds " & clsSMSPack.smsLmt)
                                        Me.Cursor = Cursors.Default
                                        Exit Sub
                                    End If
                                Next
                            End If

                            ' The total of MsgCount is compared with the balance so the user can
                            ' be asked before a partial send.
                            For j = 0 To dtSMS.Rows.Count - 1
                                totMsgCnt += dtSMS.Rows(j).Item("MsgCount")
                            Next

                            cntCont = 0
                            sendSMS = True

                            ' On Yes, sendMsg still applies its own cap, so sending stops at the
                            ' first row that would pass smsBal. For example, with a balance of 10
                            ' and rows costing 4, 4 and 4, two rows are sent.
                            If totMsgCnt > clsSMSPack.smsBal Then
                                If MessageBox.Show("Your SMS balance Is " & clsSMSPack.smsBal & ".You are attempting To send " & totMsgCnt & " messages.Do you want To send " & clsSMSPack.smsBal & " SMS ?", _
                                                         cnstFormCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                                    sendMsg()
                                Else
                                    uMsgI("Message Not send.")
                                    sendSMS = False
                                End If
                            Else
                                sendMsg()
                            End If

                            ' The counter and the flag are reset so the next send starts with a
                            ' fresh cap. sendMsg does nothing outside this path. A declined send
                            ' has already cleared the flag and gets no result message.
                            msgSend = 0
                            w.Close()

                            refreshSMSFormat()
                            Me.Cursor = Cursors.Default
                            ddlSendSMSFormat.Focus()
                            If sendSMS Then
                                If mobFlag = True Then
                                    uMsgE("Some messages are Not delivered due To Invalid Mobile No.")
                                Else
                                    uMsgE("SMS Sent Successfully")
                                End If
                            End If
                            sendSMS = False
                        End If
                    End If
                End If
            Else


                Dim emailBlankFlag, emailCount As Integer
                emailBlankFlag = 0
                emailCount = 0
                ' The email path follows the SMS pattern, using column 12 for the address and
                ' writing to the "\LogEmail" log. mailFlag, cleared at the start, picks the final
                ' message after contentFillEmail has run.
                If ValidSendEmail() Then
                    For s = 0 To dgvDueList.Rows.Count - 1
                        If dgvDueList.Rows(s).Cells(0).Value = True Then
                            If IsDBNull(dgvDueList.Rows(s).Cells(12).Value) OrElse String.IsNullOrWhiteSpace(dgvDueList.Rows(s).Cells(12).Value) Then
                                emailBlankFlag = 1
                            Else
                                emailCount = 1
                            End If
                        End If
                    Next
                    ' As with SMS, the send stops only when every checked row lacks an address.
                    If emailBlankFlag = 1 And emailCount = 0 Then
                        uMsgI("There is no Email Id for the selected Member")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                    Me.Cursor = Cursors.Default
                    w = OpenLogFile("\LogEmail")

                    strhead = "Send Date and Time       Email-Id                             Name                   Status         Message"
                    LogWriteHeading(strhead, w)
                    contentFillEmail()
                    w.Close()
                    refreshSMSFormat()

                    If mailFlag = True Then
                        uMsgE("Some messages are not delivered due to invalid Email Id")
                    Else
                        uMsgE("Email Sent Successfully")
                    End If
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Undoes the panel setup from btnSMS_Click: the send panel is hidden, the filter groups and
    ''' the grid are enabled again, and focus returns to the fee category.
    ''' </summary>
    Private Sub brnSendSMSCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnSendSMSCancel.Click
        Try
            tbSendSMS.Visible = False
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            cboFeesCategory.Focus()
            dgvDueList.Enabled = True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Brings back the send-panel controls and the format group, and hides gbFormatSettings.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            gbFormatSettings.Visible = False
            btnPrev.Visible = True
            btnNext.Visible = True
            lblSendTo1.Visible = True
            lblSendTo.Visible = True
            btnSmsTabRefresh.Visible = True
            ToolStrip1.Visible = True
            grpFormatSettings.Visible = True
            txtSMSPreview.Visible = True
            ddlSendSMSFormat.Focus()
            rbtEmail.Visible = True
            rbtSMS.Visible = True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' blnTrn is True only between BeginTransaction and Commit, so the catch rolls back only a
    ''' transaction that is still open. New formats are saved without asking. In edit mode, the user
    ''' must confirm saving changes, and declining only refreshes the panel.
    ''' </summary>
    Private Sub btnSaveSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSMSFormat.Click
        Dim trn As SqlClient.SqlTransaction
        Dim blnTrn As Boolean
        Try
            If isValidSmSFormat() Then
                If Not editMode Then
                    trn = conMember.BeginTransaction
                    blnTrn = True
                    saveCustomFormat(trn)
                    trn.Commit()
                    blnTrn = False
                    refreshSMSFormat()
                Else
                    If uMsgSavechanges("Format Settings", ddlSMSFormat.Text) Then
                        trn = conMember.BeginTransaction
                        blnTrn = True
                        saveCustomFormat(trn)
                        trn.Commit()
                        blnTrn = False
                        refreshSMSFormat()
                    Else
                        refreshSMSFormat()
                    End If
                End If
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            If blnTrn Then trn.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' After the delete commits, a global selection that pointed at the deleted format (formtID) is
    ''' reset to -1 so no later load looks for it. MainMenu.notify is then called with
    ''' "&lt;FORMAT&gt;", and the combo is reloaded. The inner catch rolls back an open transaction,
    ''' and the outer catch handles any other error.
    ''' </summary>
    Private Sub btnDeleteSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSMSFormat.Click
        Dim trn As SqlClient.SqlTransaction
        Dim blnTrn As Boolean
        Try
            Try
                If isValidDelete() Then
                    If uMsgBoxDelete("Format Settings", ddlSMSFormat.Text) Then
                        trn = conMember.BeginTransaction
                        blnTrn = True
                        deleteCustomFormat(trn)
                        trn.Commit()
                        blnTrn = False
                        refreshSMSFormat()

                        ' The reset must come after the commit, so a failed delete leaves the
                        ' global selection as it was.
                        If formtID = gSelCustomFormatID Then gSelCustomFormatID = -1

                        MainMenu.notify("<FORMAT>", "", "", "")
                        initCombo()

                    End If
                End If
                Me.Cursor = Cursors.Default
            Catch ex As Exception
                If blnTrn Then trn.Rollback()
                errorTrap(ex.Message, "Item")
                Me.Cursor = Cursors.Default
            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefreshSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshSMSFormat.Click
        Try
            refreshSMSFormat()
            ddlSMSFormat.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Choosing a format clears the eight text boxes and the selected-contents list, switches to
    ''' edit mode and loads the format's contents, and updates lblSMSCount from msgcount(). An index
    ''' of -1 resets the panel through refreshSMSFormat.
    ''' </summary>
    Private Sub ddlSMSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSMSFormat.SelectedIndexChanged
        Try
            If ddlSMSFormat.SelectedIndex <> -1 Then
                uTxtClear(txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)
                chkSelectedContents.Items.Clear()
                editMode = True
                showCustomContent(ddlSMSFormat.SelectedValue)
                lblSMSCount.Text = msgcount()
            Else
                refreshSMSFormat()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Delete in the format combo runs the same transaction as the delete button. Here,
    ''' initCombo also runs when the user declines the confirmation.
    ''' </summary>
    Private Sub ddlSMSFormat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlSMSFormat.KeyDown
        Dim trn As SqlClient.SqlTransaction
        Dim blnTrn As Boolean
        Try
            If e.KeyValue = Keys.Delete Then
                If isValidDelete() Then
                    If uMsgBoxDelete(cnstFormCaption, ddlSMSFormat.Text) Then
                        trn = conMember.BeginTransaction
                        blnTrn = True
                        deleteCustomFormat(trn)
                        trn.Commit()
                        blnTrn = False
                        refreshSMSFormat()
                        If formtID = gSelCustomFormatID Then gSelCustomFormatID = -1
                        MainMenu.notify("<FORMAT>", "", "", "")
                    End If
                    initCombo()
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If blnTrn Then trn.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' In new-format mode, a typed name that exactly matches an existing item is rejected and the
    ''' text is cleared. Edit mode skips the check because the selected name always matches itself.
    ''' </summary>
    Private Sub ddlSMSFormat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlSMSFormat.Leave
        Try
            If Not editMode And ddlSMSFormat.FindStringExact(ddlSMSFormat.Text) > -1 Then
                uMsgE("Format name already exists")
                ddlSMSFormat.ResetText()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnAddContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddContents.Click
        Try
            If isValidAdd() Then
                addContents()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRemoveContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveContents.Click
        Try
            If isValidRemove() Then
                removeContents()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            up()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            down()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The handler works only while this combo is the active control, so changes made in code while
    ''' another control has focus are ignored. It loads the chosen format, mirrors the selection
    ''' into ddlSMSFormat and prepares the template text. It then builds the preview from the first
    ''' checked grid row, using columns 9 and 7.
    ''' </summary>
    Private Sub ddlSendSMSFormat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ddlSendSMSFormat.SelectedIndexChanged

        Try

            If IsNothing(Me.ActiveControl) = False Then
                If Me.ActiveControl.Name = "ddlSendSMSFormat" Then

                    fillSmscontent()
                    showCustomContent(ddlSendSMSFormat.SelectedValue)

                    If ddlSendSMSFormat.SelectedValue <> Nothing Then
                        ddlSMSFormat.SelectedValue = ddlSendSMSFormat.SelectedValue
                    End If

                    ' When fillSMSChange returns True, the preview shows strReplace directly.
                    ' Otherwise startStr is rebuilt around msgString, with the sender code placed
                    ' above or below it and separated by two vbCr characters, according to the
                    ' IncludeSender and senderPosition settings.
                    If fillSMSChange(msgString, ddlSendSMSFormat.SelectedValue) Then
                        txtSMSPreview.Text = strReplace
                    Else

                        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
                            clsDataset.startStr = clsDataset.senderCode & vbCr & vbCr & msgString

                        ElseIf clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
                            clsDataset.startStr = msgString & vbCr & vbCr & clsDataset.senderCode
                        Else
                            clsDataset.startStr = msgString
                        End If

                        txtSMSPreview.Clear()
                    End If
                    ' Only the first checked row is used for the preview; the loop exits after it.
                    For i = 0 To dgvDueList.RowCount - 1
                        If dgvDueList.Item(0, i).Value = True Then
                            fillSMS(dgvDueList.Item(9, i).Value, dgvDueList.Item(7, i).Value)
                            Exit For
                        End If
                    Next

                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the SMS balance dialog modally; any error goes to errorTrap and the cursor is reset.
    ''' </summary>
    Private Sub lnkSMSBal_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked

        Try
            frmShowSMSBalance.ShowDialog()
            frmShowSMSBalance.BringToFront()

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try

    End Sub


#End Region


End Class
