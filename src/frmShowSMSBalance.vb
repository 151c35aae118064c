''' <summary>
''' Shows the active SMS account's provider and its balance, asked of the provider when shown.
''' </summary>
Public Class frmShowSMSBalance

    ''' <summary>
    ''' VisibleChanged also fires when the form is hidden, so leaving when it is not visible means
    ''' the provider is asked only when the form is shown.
    ''' </summary>
    Private Sub frmShowSMSBalance_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Try
            If Not Me.Visible Then Exit Sub
            showTitleIcon(Me)
            Dim clsSMSPack As New clsSMSPack
            ' The labels are reset first, so a False result or an exception leaves bare captions
            ' rather than figures from an earlier showing.
            lblProvider.Text = "Provider :"
            lblBalance.Text = "Balance :"
            If clsSMSPack.showSMSBalance() Then
                lblProvider.Text = "Provider : " & clsSMSPack.setProviderShort & "  " & clsSMSPack.setuserName
                lblBalance.Text = "Balance : " & clsSMSPack.smsBal
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
