' Event handlers for the form's SMS tab and fees grid. They open the SMS balance dialog, reset and
' reload the SMS format choice, keep the preview's length and message-count labels current, and
' switch the tab into format-settings mode. Every handler but the grid's passes exceptions to
' errorTrap and restores the default cursor.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    Private Sub lnkSMSBal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked
        Try
            ' ShowDialog is modal, so BringToFront only runs after the balance dialog has been
            ' closed.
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
            ddlSendSMSFormat.SelectedValue = -1L

            ' The preview text and format selection are cleared before refreshSMSFormat reloads
            ' the formats.
            refreshSMSFormat()
            ddlSendSMSFormat.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSMSPreview_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMSPreview.TextChanged
        Try
            ' Len counts characters, so an empty preview shows 0.
            lblMsgLength.Text = Len(txtSMSPreview.Text)

            lblSMSCount.Text = msgcount()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Any item clicked on ToolStrip1 triggers this same switch, whichever item it is.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Try
            gbFormatSettings.Visible = True
            ddlSMSFormat.Focus()
            btnSmsTabRefresh.Visible = False
            ToolStrip1.Visible = False
            grpFormatSettings.Visible = False
            txtSMSPreview.Visible = False
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvFeesCollection_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvFeesCollection.DataError
        ' The grid's data error is swallowed, so a bad cell value raises no exception.
        e.ThrowException = False
    End Sub

End Class
