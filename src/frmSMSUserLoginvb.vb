''' <summary>
''' Asks the SMS password before messages are sent. pwdValid is 1 when the password was accepted and
''' is reset each time the dialog is shown, as its callers keep the default instance.
''' </summary>
Public Class frmSMSUserLoginvb

    Public pwdValid As Integer

    Private Sub frmSMSUserLoginvb_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            showTitleIcon(Me)
            pwdValid = 0
            txtPassword.Clear()
            txtPassword.Select()
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If Encrypt(txtPassword.Text) = getRegistry("SMS_ADMINISTRATOR_PASSWORD") Then
                pwdValid = 1
                Me.Close()
            Else
                uMsgE("Invalid Password")
                txtPassword.Clear()
                txtPassword.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSMSUserLoginvb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then btnOk.PerformClick()
    End Sub

End Class
