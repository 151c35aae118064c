''' <summary>
''' Changes the SMS password that frmSMSUserLoginvb asks before messages are sent.
''' </summary>
Public Class FrmChangePswd

    Private Const cnstformCaption As String = "SMS Password"

    Private Sub FrmChangePswd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' The old password is checked by encrypting the typed text and comparing it with the stored
    ''' registry value, so the stored value is never decrypted here. Checks run in order and stop at
    ''' the first failure, focusing the field to correct.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If Encrypt(txtOldPassword.Text) <> getRegistry("SMS_ADMINISTRATOR_PASSWORD") Then
            uMsgE("Invalid Old Password")
            txtOldPassword.Focus()
            Return False
        ElseIf txtNewPassword.Text = "" Then
            uMsgE("Enter New Password")
            txtNewPassword.Focus()
            Return False
        ElseIf txtNewPassword.Text <> txtConfirm.Text Then
            uMsgE("Passwords do not match")
            txtConfirm.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If isSaveable() Then
                ' The new password is stored encrypted under the same registry key that the
                ' old-password check reads, so the next change must start from this new text.
                setRegistry("SMS_ADMINISTRATOR_PASSWORD", Encrypt(txtNewPassword.Text))
                uMsgI("Password Changed")
                ' All three fields are cleared after success, so the form stays open for another
                ' change.
                uTxtClear(txtOldPassword, txtNewPassword, txtConfirm)
            End If
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmChangePswd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

End Class
