' Handles the due-list grid on a Windows form: ticking, unticking and select-all decide which rows
' go to the message recipient data, and the form also manages the message preview, the
' format-settings panel and the checks run before an email is sent. A click on a column 0 checkbox
' commits the edit and calls chkAll. A ticked row's columns 9, 8, 7 and 11 then go to
' fillSMSDetails, and an unticked row's column 9 goes to deleteContDt. Select-all empties dtSMS
' and then refills it from every row. Changing any of the three fee filters calls initGrid.
Imports MembershipManagement.mdlConnection
Imports MembershipManagement.mdlDatabase
Imports MembershipManagement.mdlMsgBox
Imports MembershipManagement.clsSMSPack
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Net.Mail

Partial Public Class rptDueListSummary
    Inherits System.Windows.Forms.Form

    Private Sub dgvDueList_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDueList.CellContentClick
        Try
            ' A checkbox cell's new value is not pushed to the grid until its edit is committed.
            ' Without this call, column 0 would still hold the state from before the click.
            dgvDueList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            chkAll()
            If dgvDueList.Rows.Count > 0 Then
                membCount = 0
                ' Column 0 is the selection tick. If it is ticked, the row is added. If not, the
                ' row is removed using the column 9 value, which is also the first argument given
                ' to fillSMSDetails.
                If dgvDueList.Item(0, dgvDueList.CurrentRow.Index).Value = True Then

                    ' A ticked row is added only when column 10 or column 12 has a value. A row
                    ' where both are empty is ticked but not added.
                    If (dgvDueList.Item(10, dgvDueList.CurrentRow.Index).Value <> Nothing Or dgvDueList.Item(12, dgvDueList.CurrentRow.Index).Value <> Nothing) AndAlso dgvDueList.Rows.Count > 0 Then
                        ' Exit For stops the loop at the first ticked row, and every argument
                        ' comes from the current row. So one click calls fillSMSDetails at most
                        ' once, for the row that was clicked.
                        For rows As Integer = 0 To dgvDueList.RowCount - 1 Step 1
                            If dgvDueList.Item(0, rows).Value = True And (dgvDueList.Item(10, dgvDueList.CurrentRow.Index).Value <> Nothing Or dgvDueList.Item(12, dgvDueList.CurrentRow.Index).Value <> Nothing) Then
                                fillSMSDetails(dgvDueList.Item(9, dgvDueList.CurrentRow.Index).Value, dgvDueList.Item(8, dgvDueList.CurrentRow.Index).Value, dgvDueList.Item(7, dgvDueList.CurrentRow.Index).Value, dgvDueList.Item(11, dgvDueList.CurrentRow.Index).Value)
                                Exit For
                            End If
                        Next
                    End If
                Else
                    deleteContDt(dgvDueList.Item(9, dgvDueList.CurrentRow.Index).Value)
                End If
            End If
        Catch ex As Exception
            ' Each handler on this form reports errors through errorTrap with the tag "Item" and
            ' then restores the default cursor.
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnPrev_Click(sender As System.Object, e As System.EventArgs) Handles btnPrev.Click
        Try
            prevContact()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click
        Try
            nextContact()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub chkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try


            ' The work runs only when chkSelectAll itself has focus. A change to Checked made
            ' while another control has focus is ignored, so the grid and dtSMS are left as they
            ' are.
            If Not IsNothing(ActiveControl) Then
                If ActiveControl.Name = "chkSelectAll" Then
                    membCount = 0
                    If chkSelectAll.Checked = True Then
                        ' dtSMS is emptied before the loop, so every row is passed to
                        ' fillSMSDetails on a clean table.
                        dtSMS.Clear()
                        For rows As Integer = 0 To dgvDueList.Rows.Count - 1 Step 1
                            dgvDueList.Item(0, rows).Value = True
                            fillSMSDetails(dgvDueList.Item(9, rows).Value, dgvDueList.Item(8, rows).Value, dgvDueList.Item(7, rows).Value, dgvDueList.Item(11, rows).Value)
                            ' Each pass overwrites firstMember, so it ends as the last row index.
                            ' With 5 rows it ends as 4.
                            firstMember = rows
                        Next
                    Else
                        ' Unticking select-all empties dtSMS and clears every row's tick.
                        dtSMS.Clear()
                        For rows As Integer = 0 To dgvDueList.Rows.Count - 1 Step 1
                            dgvDueList.Item(0, rows).Value = False
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSmsTabRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnSmsTabRefresh.Click
        Try
            txtSMSPreview.Clear()

            ' Resets the recipient count and clears the format choice (SelectedValue -1L) before
            ' refreshSMSFormat reloads the format list.
            lblSendTo.Text = 0
            ddlSendSMSFormat.Text = ""
            ddlSendSMSFormat.SelectedValue = -1L
            ddlSendSMSFormat.Focus()
            refreshSMSFormat()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter moves focus from btnUp to btnDown, and btnDown_KeyDown then moves it on to
    ''' btnSaveSMSFormat. Any exception here is ignored.
    ''' </summary>
    Private Sub btnUp_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles btnUp.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                btnDown.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' All three filter combos call initGrid on every selection change, so the grid is rebuilt each
    ''' time.
    ''' </summary>
    Private Sub cboFeesCategory_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFeesCategory.SelectedIndexChanged
        initGrid()
    End Sub

    Private Sub cboInstallment_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboInstallment.SelectedIndexChanged
        initGrid()
    End Sub

    Private Sub cboFees_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFees.SelectedIndexChanged
        initGrid()
    End Sub

    Private Sub btnDown_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles btnDown.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                btnSaveSMSFormat.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clicking any tool strip item shows the format-settings group and hides the controls used for
    ''' sending.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Try
            gbFormatSettings.Visible = True
            ddlSMSFormat.Focus()
            rbtSMS.Visible = False
            rbtEmail.Visible = False
            btnPrev.Visible = False
            btnNext.Visible = False
            lblSendTo1.Visible = False
            lblSendTo.Visible = False
            btnSmsTabRefresh.Visible = False
            ToolStrip1.Visible = False
            grpFormatSettings.Visible = False
            txtSMSPreview.Visible = False


            ' The list is rebuilt with fifteen entries in a fixed order. The entries at positions
            ' 10, 11 and 12 take their text from the registry keys INFORMATION4CAPTION to
            ' INFORMATION6CAPTION.
            chkContents.Items.Clear()
            chkContents.Items.Add("Text 1")
            chkContents.Items.Add("Content")
            chkContents.Items.Add("Text 2")
            chkContents.Items.Add("Text 3")
            chkContents.Items.Add("Text 4")
            chkContents.Items.Add("Text 5")
            chkContents.Items.Add("Text 6")
            chkContents.Items.Add("Text 7")
            chkContents.Items.Add("Membership No.")
            chkContents.Items.Add("Name")
            chkContents.Items.Add(getRegistry("INFORMATION4CAPTION"))
            chkContents.Items.Add(getRegistry("INFORMATION5CAPTION"))
            chkContents.Items.Add(getRegistry("INFORMATION6CAPTION"))
            chkContents.Items.Add("Installment")
            chkContents.Items.Add("Due Amount")

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub txtSMSPreview_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSMSPreview.TextChanged
        Try
            ' Runs on every edit. It shows the character count from Len and the message count
            ' returned by msgcount.
            lblMsgLength.Text = Len(txtSMSPreview.Text)
            lblSMSCount.Text = msgcount()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs its checks in order and returns False at the first one that fails. A blank or
    ''' whitespace-only message is cleared and focused. Missing email settings show a message. A
    ''' failed internet check returns False without a message from this function.
    ''' </summary>
    Function ValidSendEmail() As Boolean
        If String.IsNullOrWhiteSpace(Trim(txtSMSPreview.Text)) = True Then
            txtSMSPreview.Clear()
            uMsgE("Enter message to send ")
            txtSMSPreview.Focus()
            Return False
        End If

        ' Both USER_EMAIL_ID and EMAIL_VALIDATION_CODE must be stored for conMember. If either one
        ' is empty, sending is blocked.
        If getParams("USER_EMAIL_ID", conMember, Nothing) = "" Or getParams("EMAIL_VALIDATION_CODE", conMember, Nothing) = "" Then
            uMsgE("Validation of Email Id not done")
            Return False
        End If

        If Not clsSMSPack.CheckInternetConnection Then
            Return False
        End If


        Return True

    End Function

    ''' <summary>
    ''' Same flow as the single-click handler. Because only column 10 is tested, a ticked row that
    ''' has a value only in column 12 is not added on a double-click.
    ''' </summary>
    Private Sub dgvDueList_CellContentDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDueList.CellContentDoubleClick
        Try
            dgvDueList.CommitEdit(DataGridViewDataErrorContexts.Commit)
            chkAll()
            If dgvDueList.Rows.Count > 0 Then
                membCount = 0
                If dgvDueList.Item(0, dgvDueList.CurrentRow.Index).Value = True Then

                    ' Unlike the single-click handler, only column 10 is tested here.
                    If dgvDueList.Item(10, dgvDueList.CurrentRow.Index).Value <> Nothing AndAlso dgvDueList.Rows.Count > 0 Then
                        For rows As Integer = 0 To dgvDueList.RowCount - 1 Step 1
                            If dgvDueList.Item(0, rows).Value = True And dgvDueList.Item(10, dgvDueList.CurrentRow.Index).Value <> Nothing Then
                                fillSMSDetails(dgvDueList.Item(9, dgvDueList.CurrentRow.Index).Value, dgvDueList.Item(8, dgvDueList.CurrentRow.Index).Value, dgvDueList.Item(7, dgvDueList.CurrentRow.Index).Value, dgvDueList.Item(11, dgvDueList.CurrentRow.Index).Value)
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' A double-click that leaves the row unticked removes it by its column 9
                    ' value, the same as a single click does.
                    deleteContDt(dgvDueList.Item(9, dgvDueList.CurrentRow.Index).Value)
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
