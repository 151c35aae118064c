' Handles the fee collection form's payment-mode panels, bill printing, the member-clear shortcut
' and the SMS screens where users send messages and maintain message formats. Choosing cheque,
' bank or UPI shows that mode's detail panel and disables GroupBox2 and GroupBox3 until the
' panel's OK, Close or toggle button re-enables them. Sending SMS needs a password dialog first,
' then the send tab, which opens a log, fills dtSMS through contentFill and checks its totals
' against the provider's limits. Format saves and deletes run inside a transaction on conMember
' and finish by rebuilding the combos through initCombo. Shared form state such as editMode,
' editSMS, memberId, billNoId and the send counters links these handlers.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form
    Implements IObserver


    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so the panel setup runs only on check, but
    ''' ClearPaymodeDetails and setRadiobutton run on either transition. Switching from cheque to
    ''' bank therefore calls them once for each button.
    ''' </summary>
    Private Sub rbtnByCheque_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnByCheque.CheckedChanged
        Try
            If rbtnByCheque.Checked = True Then
                btnaddPnl.Visible = True
                grpCheque.Visible = True
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpBank.Visible = False
                btnBank.Visible = False
                ' Locking GroupBox2 and GroupBox3 keeps the rest of the form unusable while the
                ' cheque panel is open. Only this panel's OK, Cancel or toggle button unlocks them
                ' again.
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
            End If
            ClearPaymodeDetails()
            Call setRadiobutton()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the cheque panel. BringToFront is needed because the panel overlaps other controls
    ''' when shown; focus goes to the cheque number so entry can start at once.
    ''' </summary>
    Private Sub btnaddPnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddPnl.Click
        Try
            If grpCheque.Visible = False Then
                grpCheque.Visible = True
                grpCheque.BringToFront()
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                txtChequeNo.Focus()
            Else
                grpCheque.Visible = False
                GroupBox2.Enabled = True
                GroupBox3.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnPnlOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grpCheque.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
    End Sub
    Private Sub btnPnlCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grpCheque.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
    End Sub

    Private Sub frmMiscFeesCollection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call nextControlOnKeyDown(e, Me)
    End Sub
    ''' <summary>
    ''' A billNoId of -1 means no bill is selected. The id is assigned to frmPreview before Show so
    ''' the preview already holds it when it appears.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If billNoId <> -1 Then
            frmPreview.billId = billNoId 'Initialising Global variable of frmPreview
            frmPreview.Show()
            frmPreview.BringToFront()
        Else : uMsgE("Select Bill No.")
        End If
    End Sub
    Private Sub txtMemberName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemberName.KeyDown
        Try
            'pressing delete key
            If e.KeyValue = Keys.Delete Then 'if delete key is pressed
                'clear all fields in this case
                txtMemberName.ReadOnly = False
                txtMemNo.ReadOnly = False
                txtMemberName.Clear()
                txtMemNo.Clear()
                'invalid member ID
                memberId = -1
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        decimalTextBox(sender, True, e, 2, False)
    End Sub
    ''' <summary>
    ''' Both amount boxes use the same decimalTextBox settings, so they accept keystrokes under
    ''' identical rules.
    ''' </summary>
    Private Sub txtAmountPaid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmountPaid.KeyPress
        decimalTextBox(sender, True, e, 2, False)
    End Sub
    ''' <summary>
    ''' OK and Cancel behave the same: they hide the panel, unlock the group boxes and return focus
    ''' to cmbFees. Neither one clears what was typed in the cheque fields.
    ''' </summary>
    Private Sub btnPnlOK_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlOK.Click
        grpCheque.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        cmbFees.Focus()
    End Sub
    Private Sub btnPnlCancel_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPnlCancel.Click
        grpCheque.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        cmbFees.Focus()
    End Sub
    ''' <summary>
    ''' Observer callback. All four arguments are ignored, so every notification, whatever its
    ''' message, rebuilds the combos through initCombo("").
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        Call initCombo("")

    End Sub
    ''' <summary>
    ''' Closes the preview opened by btnPrint so it does not stay open after this form goes away.
    ''' </summary>
    Private Sub frmMiscFeesCollection_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmPreview.Close()
    End Sub

    ''' <summary>
    ''' The bill time ticks with the clock only for a new bill. In edit mode the loaded time is left
    ''' alone.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If editMode = False Then
            txtBillTime.Text = Now.ToLongTimeString
        End If
    End Sub
    ''' <summary>
    ''' The ActiveControl check makes this run only when the user has clicked the cash button. When
    ''' cash is unchecked because another mode was picked, or is set from code, focus sits on some
    ''' other control and nothing happens.
    ''' </summary>
    Private Sub rbtnByCash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnByCash.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If ActiveControl.Name = "rbtnByCash" Then
                btnBank.Visible = False
                grpBank.Visible = False
                btnUPI.Visible = False
                grpUPI.Visible = False
                btnaddPnl.Visible = False
                grpCheque.Visible = False
                GroupBox2.Enabled = True
                GroupBox3.Enabled = True
                ClearPaymodeDetails()
                setRadiobutton()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The send tab opens only when isValidSMS passes and the login dialog sets pwdValid to 1. Any
    ''' other result hides the tab and unlocks the three group boxes.
    ''' </summary>
    Private Sub btnSMS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSMS.Click
        Try
            If isValidSMS() Then
                frmSMSUserLoginvb.ShowDialog()
                frmSMSUserLoginvb.BringToFront()
                If frmSMSUserLoginvb.pwdValid = 1 Then
                    refreshSMSFormat()
                    tbSendSMS.Visible = True
                    GroupBox1.Enabled = False
                    GroupBox2.Enabled = False
                    GroupBox3.Enabled = False
                    tbSendSMS.BringToFront()
                    ddlSendSMSFormat.Select()

                Else
                    tbSendSMS.Visible = False
                    GroupBox1.Enabled = True
                    GroupBox2.Enabled = True
                    GroupBox3.Enabled = True
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            ' Nothing is validated or logged unless an SMS provider is active; its balance is fetched for the checks.
            If clsSMSPack.activeProvider() AndAlso clsSMSPack.showSMSBalance() Then
                If isValidSend() Then
                    w = OpenLogFile()
                    Dim str As String = " Send Date & Time         Mobile         Name                                  Send Status      Message "
                    LogWriteHeading(str, w)
                    ' Resets both counters before contentFill builds the recipient rows in dtSMS,
                    ' so totals from an earlier send do not carry over.
                    cntCont = 0
                    totMsgCnt = 0
                    Call contentFill()
                    If dtSMS.Rows.Count > 0 Then
                        ' The send stops here, before any message goes out, when the first row's
                        ' MsgLen is over smsLmt; the log file opened above is closed on this
                        ' exit.
                        If dtSMS.Rows(0)("MsgLen") > clsSMSPack.smsLmt Then
                            w.Close()
                            uMsgE("Length of  messages exceeds " & clsSMSPack.smsLmt)
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If

                    End If
                    ' Adds up each row's MsgCount. For example, three rows with counts 1, 2 and 1
                    ' give totMsgCnt 4; with smsBal at 3, the user is asked whether to send 3.
                    For i As Integer = 0 To dtSMS.Rows.Count - 1
                        totMsgCnt += dtSMS.Rows(i)("MsgCount")
                    Next
                    cntCont = 0
                    ' sendSMS stays True only while sendMsg runs and is reset right after, along
                    ' with msgSend.
                    sendSMS = True
                    If totMsgCnt > clsSMSPack.smsBal Then
                        If MessageBox.Show("Your SMS balance is " & clsSMSPack.smsBal & ".You are attempting to send " & totMsgCnt & " messages.Do you want to send " & clsSMSPack.smsBal & " SMS ?", cnstformCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                            Call sendMsg()
                        Else
                            uMsgI("Message not send.")
                        End If
                    Else
                        Call sendMsg()
                    End If
                    msgSend = 0
                    sendSMS = False
                    ' The log opened at the start of the send is closed here on the normal path.
                    ' Refreshing the formats then resets the send tab for the next send.
                    w.Close()
                    refreshSMSFormat()
                    Me.Cursor = Cursors.Default

                    ddlSendSMSFormat.Focus()


                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reverses btnSMS: hides the send tab, unlocks all three group boxes and returns focus to the
    ''' member button.
    ''' </summary>
    Private Sub brnSendSMSCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendSMSCancel.Click
        Try
            tbSendSMS.Visible = False
            GroupBox1.Enabled = True
            GroupBox2.Enabled = True
            GroupBox3.Enabled = True
            btnPopMember.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Does the reverse of ToolStrip1_ItemClicked by hiding the format editor and showing the send
    ''' controls again.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        gbFormatSettings.Visible = False
        btnSmsTabRefresh.Visible = True
        ToolStrip1.Visible = True
        grpFormatSettings.Visible = True
        ddlSendSMSFormat.Focus()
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
    Private Sub btnSaveSMSFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveSMSFormat.Click
        ' tran is True only between BeginTransaction and Commit. The Catch therefore rolls back
        ' only a transaction that is still open, never one that is already committed, even if a
        ' later refresh fails.
        Dim transaction As SqlTransaction
        Dim tran As Boolean
        Try
            If isValidSmSFormat() Then
                ' editSMS False means a new format, which is saved at once. True means an existing
                ' format, which is saved only after uMsgSavechanges confirms; if declined,
                ' refreshSMSFormat throws away the edits.
                If editSMS = False Then
                    transaction = conMember.BeginTransaction
                    tran = True
                    Call saveCustomFormat(transaction)
                    transaction.Commit()
                    tran = False
                    refreshSMSFormat()

                Else
                    If uMsgSavechanges("Format Settings", ddlSMSFormat.Text) Then
                        transaction = conMember.BeginTransaction
                        tran = True
                        Call saveCustomFormat(transaction)
                        transaction.Commit()
                        tran = False
                        refreshSMSFormat()
                    Else
                        refreshSMSFormat()

                    End If
                End If
                ' Rebuilds the combos after any save or declined save, so the saved format names
                ' are listed.
                Call initCombo("")
                Me.Cursor = Cursors.Default

            End If
        Catch ex As Exception
            If tran Then transaction.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnDeleteSMSFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteSMSFormat.Click
        Dim transaction As SqlTransaction
        Dim tran As Boolean
        Try

            ' After the delete commits, the global gSelCustomFormatID is cleared when it pointed
            ' at the deleted format. MainMenu is then notified with "<FORMAT>" and the combos are
            ' rebuilt.
            If isValidDelete() Then
                If uMsgBoxDelete("Format Settings", ddlSMSFormat.Text) Then
                    transaction = conMember.BeginTransaction
                    tran = True
                    Call deleteCustomFormat(transaction)
                    transaction.Commit()
                    tran = False
                    refreshSMSFormat()
                    If formtID = gSelCustomFormatID Then gSelCustomFormatID = -1 'Global variable for SMS Format from other form
                    MainMenu.notify("<FORMAT>", "", "", "")
                    initCombo("")
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If tran Then transaction.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub ddlSMSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSMSFormat.SelectedIndexChanged
        Try
            ' Picking a format clears the eight format boxes and the content list before
            ' showCustomContent reloads them. Setting editSMS True makes a later save update this
            ' format rather than add a new one; clearing the selection refreshes the editor
            ' instead.
            If ddlSMSFormat.SelectedIndex <> -1 Then

                Call uTxtClear(txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)
                chkSelectedContents.Items.Clear()
                editSMS = True
                Call showCustomContent(ddlSMSFormat.SelectedValue)

            Else
                refreshSMSFormat()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Delete key version of btnDeleteSMSFormat_Click, using the same transaction and rollback
    ''' rule. Here initCombo runs even when the user declines the confirmation, and the prompt uses
    ''' cnstformCaption.
    ''' </summary>
    Private Sub ddlSMSFormat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlSMSFormat.KeyDown
        Dim transaction As SqlTransaction
        Dim tran As Boolean
        Try
            If e.KeyValue = Keys.Delete Then
                If isValidDelete() Then
                    If uMsgBoxDelete(cnstformCaption, ddlSMSFormat.Text) Then
                        transaction = conMember.BeginTransaction
                        tran = True
                        Call deleteCustomFormat(transaction)
                        transaction.Commit()
                        tran = False
                        refreshSMSFormat()
                        If formtID = gSelCustomFormatID Then gSelCustomFormatID = -1 'Global variable for SMS Format from other form
                        MainMenu.notify("<FORMAT>", "", "", "")
                    End If
                    initCombo("")
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If tran Then transaction.Rollback()
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The UPI and bank panels close the same way as the cheque panel: hide, unlock GroupBox2 and
    ''' GroupBox3, and focus cmbFees.
    ''' </summary>
    Private Sub btnUpiOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpiOk.Click
        grpUPI.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        cmbFees.Focus()
    End Sub
    Private Sub btnUpiClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpiClose.Click
        grpUPI.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        cmbFees.Focus()

    End Sub
    Private Sub btnBankOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBankOk.Click
        grpBank.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        cmbFees.Focus()
    End Sub
    Private Sub btnBankClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBankClose.Click
        grpBank.Visible = False
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        cmbFees.Focus()
    End Sub
    ''' <summary>
    ''' Same pattern as the cheque handler, but shows the bank panel. Its clear and radio-button
    ''' calls also run on uncheck.
    ''' </summary>
    Private Sub rdbBank_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbBank.CheckedChanged
        Try
            If rdbBank.Checked = True Then
                btnBank.Visible = True
                grpBank.Visible = True
                btnUPI.Visible = False
                grpUPI.Visible = False
                btnaddPnl.Visible = False
                grpCheque.Visible = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
            End If
            ClearPaymodeDetails()
            Call setRadiobutton()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for UPI. Every other mode's panel and button are hidden so only one detail
    ''' panel can be open.
    ''' </summary>
    Private Sub rdbUPI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbUPI.CheckedChanged
        Try
            If rdbUPI.Checked = True Then
                btnUPI.Visible = True
                grpUPI.Visible = True
                btnaddPnl.Visible = False
                grpCheque.Visible = False

                grpBank.Visible = False
                btnBank.Visible = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False

            End If
            ClearPaymodeDetails()
            Call setRadiobutton()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the bank panel. It locks or unlocks the two group boxes to match, and focuses the
    ''' collecting bank list when opening.
    ''' </summary>
    Private Sub btnBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBank.Click
        Try
            If grpBank.Visible = False Then
                grpBank.Visible = True
                grpBank.BringToFront()
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                ddlBankcollected.Focus()
            Else
                grpBank.Visible = False
                GroupBox2.Enabled = True
                GroupBox3.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the UPI panel, using the same locking rule as the bank and cheque toggles.
    ''' </summary>
    Private Sub btnUPI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUPI.Click
        Try
            If grpUPI.Visible = False Then
                grpUPI.Visible = True
                grpUPI.BringToFront()
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                ddlUpiBank.Focus()
            Else
                grpUPI.Visible = False
                GroupBox2.Enabled = True
                GroupBox3.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ddlSMSFormat_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlSMSFormat.Leave
        Try
            ' Only while adding a new format (editSMS False), a typed name that matches an
            ' existing entry is rejected and the text is cleared. FindStringExact ignores case, so
            ' names that differ only in letter case also clash.
            If Not editSMS And ddlSMSFormat.FindStringExact(ddlSMSFormat.Text) > -1 Then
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
            ' Contents are added or removed only when the matching isValidAdd or isValidRemove
            ' check passes. Errors reset the cursor before being reported.
            If isValidAdd() Then
                Call addContents()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub
    Private Sub btnRemoveContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveContents.Click
        Try
            If isValidRemove() Then
                Call removeContents()
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    ''' <summary>
    ''' Up and down only call up and down; any exception from them is reported through errorTrap.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            Call up()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            Call down()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub ddlSendSMSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSendSMSFormat.SelectedIndexChanged
        Try
            ' The ActiveControl check stops programmatic changes, such as the reset in
            ' btnSmsTabRefresh_Click, from rebuilding the preview. Only a user's pick in this list
            ' gets through.
            If Not IsNothing(Me.ActiveControl) Then
                If ActiveControl.Name = "ddlSendSMSFormat" Then
                    txtSMSPreview.Clear()
                    Call fillSmscontent()
                    editSMS = True
                    Call showCustomContent(ddlSendSMSFormat.SelectedValue)
                    If ddlSendSMSFormat.SelectedValue <> Nothing Then
                        ' Keeps the format editor's list on the same format as the send list.
                        ddlSMSFormat.SelectedValue = ddlSendSMSFormat.SelectedValue
                    End If
                    ' When fillSMSChange succeeds, the preview shows strReplace. Otherwise
                    ' startStr is built from msgString with the sender code placed by
                    ' senderPosition: with code "ABC", message "Hi" and position Top, it becomes
                    ' "ABC", two carriage returns, then "Hi".
                    If fillSMSChange(msgString, ddlSendSMSFormat.SelectedValue) Then  'to assign values in text box field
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
                    Call fillSMS()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lnkSMSBal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked
        Try
            frmShowSMSBalance.ShowDialog()
            frmShowSMSBalance.BringToFront()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSmsTabRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmsTabRefresh.Click
        Try
            txtSMSPreview.Clear()
            ddlSendSMSFormat.Text = ""
            ' Clears both the text and the selected value so the send list shows nothing selected
            ' before the formats reload.
            ddlSendSMSFormat.SelectedValue = -1L
            refreshSMSFormat()

            ddlSendSMSFormat.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSMSPreview_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMSPreview.TextChanged

        Try
            ' Both labels follow every edit of the preview. The length is the raw character count,
            ' and the SMS count comes from msgcount.
            lblMsgLength.Text = Len(txtSMSPreview.Text)
            lblSMSCount.Text = msgcount()

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Any item clicked on ToolStrip1 opens the format editor, since the clicked item is never
    ''' checked. The send controls are hidden until btnBack restores them.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Try
            gbFormatSettings.Visible = True
            gbFormatSettings.BringToFront()
            btnSmsTabRefresh.Visible = False
            ToolStrip1.Visible = False
            grpFormatSettings.Visible = False
            ddlSMSFormat.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
