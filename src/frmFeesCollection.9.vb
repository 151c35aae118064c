' Event handlers for the fees collection form. They confirm, cancel, delete and print bills, tick
' fee rows in the grid, switch the cheque, bank and UPI payment panels, and run a panel that sends
' SMS or email using saved message formats. Every database write follows one pattern. A
' transaction starts on the shared connection conMember and a flag is set. The worker routine
' runs, then the transaction commits and the flag clears; the Catch block rolls back only while
' the flag is still set. The editMode flag separates a loaded bill (True) from a new entry and
' decides whether printing, messaging and the live clock act.
Imports vb = Microsoft.VisualBasic
Imports MembershipManagement.clsMessageLength
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Timers
Imports MembershipManagement.mdlFilter
Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The cheque panel closes only when isValidOk passes, so an invalid entry leaves the panel
    ''' open for correction.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If isValidOk() Then
                grpCheque.Visible = False
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' The flag is True only between BeginTransaction and Commit. A failure in refreshForm after
    ''' the commit therefore never calls Rollback on a finished transaction, and a failure before
    ''' BeginTransaction never calls Rollback on Nothing.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim trnCancel As SqlTransaction = Nothing
        Dim blnTrnCancel As Boolean
        Try
            ' AndAlso means isValidCheque runs only when isValidCancel has already passed. Nothing
            ' is written unless the user also confirms the prompt naming the bill number.
            If isValidCancel() AndAlso isValidCheque() Then
                If uMsgBoxCancel(cnstFormCaption, "Bill No. " & txtBillNo.Text) Then
                    trnCancel = conMember.BeginTransaction
                    blnTrnCancel = True
                    cancel(trnCancel)
                    trnCancel.Commit()
                    blnTrnCancel = False
                    refreshForm()
                End If
            End If
            Me.Cursor = Cursors.Default
            btnPopMember.Focus()
        Catch ex As Exception
            If blnTrnCancel Then trnCancel.Rollback()
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Each key press on the form goes to nextControlOnKeyDown, which receives both the key data
    ''' and the form.
    ''' </summary>
    Private Sub frmFeesCollection_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub
    ''' <summary>
    ''' Pressing Delete in the name box clears the member details and reloads the grid through
    ''' initGrid. It then resets every amount box to "0.00", so no total from the previous member is
    ''' left behind.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyValue = Keys.Delete Then
                txtName.Clear()
                txtMembershipNo.Clear()
                txtFeesCategory.Clear()
                initGrid()
                txtTotal.Text = "0.00"
                txtFine.Text = "0.00"
                txtDiscount.Text = "0.00"
                txtNetAmount.Text = "0.00"
                txtAmountPaid.Text = "0.00"
                txtBalanceAmount.Text = "0.00"
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' While a bill is loaded (editMode True) the tick changes nothing, so the time box keeps the
    ''' value it was loaded with. In new mode it shows the current time on each tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If editMode = False Then
            txtTime.Text = vb.Now.ToLongTimeString
        End If
    End Sub
    ''' <summary>
    ''' The handler acts only when the checkbox itself is the active control. Code that sets Checked
    ''' from elsewhere therefore never ticks or unticks every row.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "chkSelectAll" Then
                ' CommitEdit pushes any half-finished cell edit into its value before the loops
                ' read the grid.
                dgvFeesCollection.CommitEdit(DataGridViewDataErrorContexts.Commit)
                ' Column 2 having a value marks a filled row. A DBNull in column 6 selects the
                ' checkbox in column 0; any other value in column 6 selects the one in column 1.
                ' fillTotal runs once per row inside the loop, so the totals are recalculated as
                ' each row changes.
                If chkSelectAll.Checked = True Then
                    For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                        If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And (IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value)) Then
                            ' The column 0 cell is locked while its value is set. The second loop
                            ' below unlocks it and sets the value again.
                            dgvFeesCollection.Item(0, i).ReadOnly = True
                            dgvFeesCollection.Item(0, i).Value = True
                        End If
                        If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And Not (IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value)) Then
                            dgvFeesCollection.Item(1, i).Value = True
                        End If
                        fillTotal()
                    Next
                    For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                        If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And (IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value)) Then
                            dgvFeesCollection.Item(0, i).ReadOnly = False
                            dgvFeesCollection.Item(0, i).Value = True
                            dgvFeesCollection.Item(0, i).Value = True
                        End If
                    Next
                    ' Exit Sub keeps the clearing loops below for the unchecked case only.
                    Exit Sub
                End If
                ' The unchecked case mirrors the checked one, writing False into the same cells
                ' and lock states.
                For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                    If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And (IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value)) Then
                        dgvFeesCollection.Item(0, i).ReadOnly = True
                        dgvFeesCollection.Item(0, i).Value = False
                    End If
                    If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And Not (IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value)) Then
                        dgvFeesCollection.Item(1, i).Value = False
                    End If
                    fillTotal()
                Next
                For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                    If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing) And (IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value)) Then
                        dgvFeesCollection.Item(0, i).ReadOnly = False
                        dgvFeesCollection.Item(0, i).Value = False
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Printing is refused in new mode. billNoId is assigned to the preview form before Show, so
    ''' the value is in place when the preview opens.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If editMode = False Then
                uMsgE("No data to print")
                btnEdit.Focus()
            Else
                frmPreviewFeesCollection.billNoId = billNoId      ' pass the billno id to set the bill no value in preview form.
                frmPreviewFeesCollection.Show()
                frmPreviewFeesCollection.BringToFront()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' A double click is sent through the single-click handler, so a quick double click on a cell
    ''' is treated as a click.
    ''' </summary>
    Private Sub dgvFeesCollection_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesCollection.CellContentDoubleClick
        dgvFeesCollection_CellContentClick(sender, e)
    End Sub
    ''' <summary>
    ''' Closing this form also closes the fees collection preview form.
    ''' </summary>
    Private Sub frmFeesCollection_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmPreviewFeesCollection.Close()
    End Sub

#Region "Send SMS"

    ''' <summary>
    ''' Messages can be sent only for a loaded bill, and only after the login dialog, shown modally,
    ''' leaves pwdValid equal to 1.
    ''' </summary>
    Private Sub btnSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS.Click
        Try
            If isValidSend() Then
                If editMode = False Then
                    uMsgE("Cannot Sent SMS/Email in New mode")
                    Exit Sub
                End If
                frmSMSUserLoginvb.ShowDialog()
                frmSMSUserLoginvb.BringToFront()
                ' On a valid login the SMS panel opens. The bill groups, the grid and the remarks
                ' and amount boxes are disabled, so the bill cannot change while a message is
                ' being composed. Any other result re-enables them.
                If frmSMSUserLoginvb.pwdValid = 1 Then
                    refreshSMSFormat()
                    tbSendSMS.Visible = True
                    grpCheque.Enabled = False
                    GroupBox3.Enabled = False
                    GroupBox1.Enabled = False
                    dgvFeesCollection.Enabled = False
                    uEnableControls(False, txtRemarks, txtAmountPaid, txtFine, txtDiscount)
                    tbSendSMS.BringToFront()
                    ddlSendSMSFormat.Focus()
                Else
                    tbSendSMS.Visible = False
                    grpCheque.Enabled = True
                    GroupBox3.Enabled = True
                    GroupBox1.Enabled = True
                    dgvFeesCollection.Enabled = True
                    uEnableControls(True, txtRemarks, txtAmountPaid, txtFine, txtDiscount)
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Closing the SMS panel re-enables the same controls that btnSMS_Click disabled.
    ''' </summary>
    Private Sub brnSendSMSCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnSendSMSCancel.Click
        Try
            tbSendSMS.Visible = False
            grpCheque.Enabled = True
            GroupBox3.Enabled = True
            GroupBox1.Enabled = True
            dgvFeesCollection.Enabled = True
            uEnableControls(True, txtRemarks, txtAmountPaid, txtFine, txtDiscount)
            btnPopMember.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Hides the format settings group and shows the format list, toolbar and preview controls
    ''' again.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Try
            gbFormatSettings.Visible = False
            btnSmsTabRefresh.Visible = True
            ToolStrip1.Visible = True
            grpFormatSettings.Visible = True
            txtSMSPreview.Visible = True
            ddlSendSMSFormat.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' addContents runs only when isValidAdd passes; the validation failure is left to isValidAdd.
    ''' </summary>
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
    ''' <summary>
    ''' removeContents runs only when isValidRemove passes.
    ''' </summary>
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
    ''' A new format (editSMS False) is saved without a prompt. An existing format asks
    ''' uMsgSavechanges first. Declining only calls refreshSMSFormat, which discards the unsaved
    ''' edits.
    ''' </summary>
    Private Sub btnSaveSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSMSFormat.Click
        Dim trnSMSFormatSave As SqlTransaction = Nothing
        Dim blnTrnSMSFormatSave As Boolean
        Try
            If isValidSmSFormat() Then
                If editSMS = False Then
                    trnSMSFormatSave = conMember.BeginTransaction
                    blnTrnSMSFormatSave = True
                    saveCustomFormat(trnSMSFormatSave)
                    trnSMSFormatSave.Commit()
                    blnTrnSMSFormatSave = False
                    refreshSMSFormat()
                Else
                    If uMsgSavechanges("Format Settings", ddlSMSFormat.Text) Then
                        trnSMSFormatSave = conMember.BeginTransaction
                        blnTrnSMSFormatSave = True
                        saveCustomFormat(trnSMSFormatSave)
                        trnSMSFormatSave.Commit()
                        blnTrnSMSFormatSave = False
                        refreshSMSFormat()
                    Else
                        refreshSMSFormat()
                    End If
                End If
                ' initCombo runs on every path that passed validation, so the combo lists reflect
                ' the saved or refreshed formats.
                initCombo()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            If blnTrnSMSFormatSave Then trnSMSFormatSave.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Deleting a format needs validation and confirmation and runs inside its own transaction.
    ''' </summary>
    Private Sub btnDeleteSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteSMSFormat.Click
        Dim trnSMSFormatDelete As SqlTransaction = Nothing
        Dim blnTrnSMSFormatDelete As Boolean
        Try
            If isValidDelete() Then
                If uMsgBoxDelete("Format Settings", ddlSMSFormat.Text) Then
                    trnSMSFormatDelete = conMember.BeginTransaction
                    blnTrnSMSFormatDelete = True
                    deleteCustomFormat(trnSMSFormatDelete)
                    trnSMSFormatDelete.Commit()
                    blnTrnSMSFormatDelete = False
                    refreshSMSFormat()
                    ' If the deleted format is the one held in gSelCustomFormatID, the global is
                    ' reset to -1 so it no longer points at a deleted row. The "<FORMAT>" tag is
                    ' then passed to MainMenu.notify.
                    If formtID = gSelCustomFormatID Then gSelCustomFormatID = -1
                    MainMenu.notify("<FORMAT>", "", "", "")
                    initCombo()
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If blnTrnSMSFormatDelete Then trnSMSFormatDelete.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Choosing a saved format clears the eight format boxes and the selected-contents list,
    ''' switches to edit mode (editSMS True) and loads that format's contents. An index of -1,
    ''' meaning no listed item is selected, resets the panel instead.
    ''' </summary>
    Private Sub ddlSMSFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlSMSFormat.SelectedIndexChanged
        Try
            If ddlSMSFormat.SelectedIndex <> -1 Then
                uTxtClear(txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)
                chkSelectedContents.Items.Clear()
                editSMS = True
                showCustomContent(ddlSMSFormat.SelectedValue)
            Else
                refreshSMSFormat()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' The Delete key gives a second route to the same delete as btnDeleteSMSFormat_Click. Unlike
    ''' the button, it calls initCombo even when the user declines the confirmation.
    ''' </summary>
    Private Sub ddlSMSFormat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlSMSFormat.KeyDown
        Dim trnSMSFormatDelete As SqlTransaction = Nothing
        Dim blnTrnSMSFormatDelete As Boolean
        Try
            If e.KeyValue = Keys.Delete Then
                If isValidDelete() Then
                    If uMsgBoxDelete(cnstFormCaption, ddlSMSFormat.Text) Then
                        trnSMSFormatDelete = conMember.BeginTransaction
                        blnTrnSMSFormatDelete = True
                        deleteCustomFormat(trnSMSFormatDelete)
                        trnSMSFormatDelete.Commit()
                        blnTrnSMSFormatDelete = False
                        refreshSMSFormat()
                        If formtID = gSelCustomFormatID Then gSelCustomFormatID = -1
                        MainMenu.notify("<FORMAT>", "", "", "")
                    End If
                    initCombo()
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If blnTrnSMSFormatDelete Then trnSMSFormatDelete.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' While a new format is being created (editSMS False), a name matching an existing entry is
    ''' rejected and the text is reset. FindStringExact is not case-sensitive, so with "Reminder"
    ''' listed, typing "reminder" is also rejected.
    ''' </summary>
    Private Sub ddlSMSFormat_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSMSFormat.Leave
        Try
            If Not editSMS And ddlSMSFormat.FindStringExact(ddlSMSFormat.Text) > -1 Then
                uMsgE("Format name already exists")
                ddlSMSFormat.ResetText()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnRefreshSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshSMSFormat.Click
        Try
            refreshSMSFormat()
            ddlSMSFormat.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The handler acts only when the user changes the selection in this combo, not when code sets
    ''' it.
    ''' </summary>
    Private Sub ddlSendSMSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSendSMSFormat.SelectedIndexChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "ddlSendSMSFormat" Then
                    txtSMSPreview.Clear()
                    fillSmscontent()
                    editSMS = True
                    showCustomContent(ddlSendSMSFormat.SelectedValue)
                    ' Copying the selection into ddlSMSFormat keeps the format editor on the same
                    ' format as the send list.
                    If ddlSendSMSFormat.SelectedValue <> Nothing Then
                        ddlSMSFormat.SelectedValue = ddlSendSMSFormat.SelectedValue
                    End If
                    ' When fillSMSChange returns True, the preview shows strReplace. Otherwise
                    ' clsDataset.startStr is built from msgString, placing the sender code above
                    ' or below it with two carriage returns between. For example, with
                    ' IncludeSender "1", position "Top" and sender code "ABC", the result is
                    ' "ABC", vbCr, vbCr, then the message. With any other IncludeSender value,
                    ' msgString is used alone.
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
                    ' fillSMS runs on both branches, after startStr or the preview text has been
                    ' set.
                    fillSMS()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The SMS branch needs an active provider and a passing isValidSendSMS. The email branch runs
    ''' when rbtSMS is not checked.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try


            Dim logHead As String
            If rbtSMS.Checked Then
                If clsSMSPack.activeProvider() Then
                    If isValidSendSMS() Then
                        ' A log file is opened and given its column heading before any message is
                        ' built. It is closed after sending.
                        w = OpenLogFile("\LogSMS")
                        logHead = " Send Date & Time         Mobile         Name                                  Send Status      Message "
                        LogWriteHeading(logHead, w)
                        cntCont = 0
                        totMsgCnt = 0
                        ' contentFill builds dtSMS. Only the first row's MsgLen is compared with
                        ' clsSMSPack.smsLmt; a longer message stops the send before anything goes
                        ' out.
                        contentFill()
                        If dtSMS.Rows.Count > 0 AndAlso dtSMS.Rows(0)("MsgLen") > clsSMSPack.smsLmt Then
                            uMsgE("Length of  messages exceeds " & clsSMSPack.smsLmt)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' totMsgCnt is the sum of every row's MsgCount, so one long message counts
                        ' as several.
                        For i As Integer = 0 To dtSMS.Rows.Count - 1
                            totMsgCnt += dtSMS.Rows(i)("MsgCount")
                        Next
                        cntCont = 0
                        sendSMS = True
                        ' When the total exceeds the balance, the user is asked to send only as
                        ' many as the balance allows. For example, a balance of 50 and a total of
                        ' 80 gives a prompt offering to send 50. Declining sends nothing.
                        If totMsgCnt > clsSMSPack.smsBal Then
                            Dim sText As String = "Your SMS balance is " & clsSMSPack.smsBal & ".You are attempting to send " & totMsgCnt & " messages.Do you want to send " & clsSMSPack.smsBal & " SMS ?"
                            If MessageBox.Show(sText, cnstFormCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                                sendMsg()
                                uMsgE("SMS Sent Successfully")
                            Else
                                uMsgI("Message not sent.")
                            End If
                        Else
                            sendMsg()
                            uMsgE("SMS Sent Successfully")
                        End If
                        ' sendSMS is True only while sendMsg runs. msgSend is reset to 0 after
                        ' each send attempt.
                        msgSend = 0
                        sendSMS = False
                        w.Close()
                        refreshSMSFormat()
                        Me.Cursor = Cursors.Default

                        ddlSendSMSFormat.Focus()
                    End If
                End If
            Else
                If ValidSendEmail() Then
                    ' Email uses its own log and heading. contentFillEmail leaves mailSent, which
                    ' decides which result message is shown.
                    w = OpenLogFile("\LogEmail")
                    logHead = "Send Date and Time       Email-Id                                 Status         Message"
                    LogWriteHeading(logHead, w)
                    contentFillEmail()
                    w.Close()
                    If mailSent Then
                        uMsgE("Email Sent Successfully")
                    Else
                        uMsgE("Email Not Sent")
                    End If
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Deleting a bill follows the same checks, confirmation and transaction pattern as cancelling
    ''' one, with delete doing the work.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim trnDelete As SqlTransaction = Nothing
        Dim blnTrnDelete As Boolean
        Try
            If isValidDeleteCollection() AndAlso isValidChequeDelete() Then
                If uMsgBoxDelete(cnstFormCaption, "Bill No. " & txtBillNo.Text) Then
                    trnDelete = conMember.BeginTransaction
                    blnTrnDelete = True
                    delete(trnDelete)
                    trnDelete.Commit()
                    blnTrnDelete = False
                    refreshForm()
                End If
            End If
            Me.Cursor = Cursors.Default
            btnPopMember.Focus()
        Catch ex As Exception
            If blnTrnDelete Then trnDelete.Rollback()
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The handler acts only when the user clicks the radio button. It shows the bank panel and its
    ''' button and hides the UPI and cheque panels. It also hides the amount paid and balance boxes,
    ''' and ClearPaymodeDetails drops details entered for another mode.
    ''' </summary>
    Private Sub rdbBank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBank.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "rdbBank" Then
                grpBank.Visible = True
                btnBank.Visible = True
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpCheque.Visible = False
                btnCheque.Visible = False
                lblAmtPaid.Visible = False
                lblBalance.Visible = False
                txtAmountPaid.Visible = False
                txtBalanceAmount.Visible = False
                ClearPaymodeDetails()
                ddlBankcollected.Focus()
                setRadiobutton()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button toggles the bank panel. Focus moves to the bank list only when the panel opens.
    ''' </summary>
    Private Sub btnBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBank.Click
        Try
            If grpBank.Visible = True Then
                grpBank.Visible = False
            Else
                grpBank.Visible = True
                ddlBankcollected.Focus()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors rdbBank_CheckedChanged for UPI: it shows the UPI panel, hides the bank and cheque
    ''' panels and the amount paid and balance boxes, and clears earlier mode details.
    ''' </summary>
    Private Sub rdbUPI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbUPI.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "rdbUPI" Then
                grpUPI.Visible = True
                btnUPI.Visible = True
                grpBank.Visible = False
                btnBank.Visible = False
                grpCheque.Visible = False
                btnCheque.Visible = False
                lblAmtPaid.Visible = False
                lblBalance.Visible = False
                txtAmountPaid.Visible = False
                txtBalanceAmount.Visible = False
                ClearPaymodeDetails()
                ddlUpiBank.Focus()
                setRadiobutton()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the UPI panel. Focus moves to the UPI bank list only when the panel opens.
    ''' </summary>
    Private Sub btnUPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUPI.Click
        Try
            If grpUPI.Visible = True Then
                grpUPI.Visible = False
            Else
                grpUPI.Visible = True
                ddlUpiBank.Focus()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The bank panel closes only when isValidBankOk passes.
    ''' </summary>
    Private Sub btnBankOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBankOk.Click
        Try
            If isValidBankOk() Then
                grpBank.Visible = False
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Closing the panel skips validation; this handler only hides it.
    ''' </summary>
    Private Sub btnBankClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBankClose.Click
        grpBank.Visible = False
    End Sub

    ''' <summary>
    ''' The UPI panel closes only when isValidUPIOk passes.
    ''' </summary>
    Private Sub btnUpiOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpiOk.Click
        Try
            If isValidUPIOk() Then
                grpUPI.Visible = False
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Hides the UPI panel without validating anything.
    ''' </summary>
    Private Sub btnUpiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpiClose.Click
        grpUPI.Visible = False
    End Sub

End Class
