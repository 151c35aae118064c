' Handles keyboard input for the organization form's contact list and contact fields. Pressing
' Delete removes the selected contact after confirmation and renumbers the rows. The phone and
' mobile boxes filter typed characters, and the male and female boxes pass their key presses to
' decimalTextBox. Deleting also clears the contact entry fields and sets the class-level contIndex
' back to -1.
Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form
    Implements IObserver

#Region " Variable Declarations"

#End Region

#Region "SpecialFunctions"

    Private Sub lstviewContacts_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstviewContacts.KeyDown
        Dim rowId As Int32
        Try
            If e.KeyCode = Keys.Delete Then
                ' rowId acts as a flag: it becomes 1 if any row is selected and stays 0 otherwise,
                ' so Delete with nothing selected removes nothing.
                For i As Integer = 0 To lstviewContacts.Items.Count - 1
                    If lstviewContacts.Items(i).Selected Then rowId = 1
                Next
                If rowId = 1 Then
                    ' The confirmation shows the fourth column of the first selected row, and only
                    ' that row is removed even when several are selected.
                    If uMsgBoxDelete(cnstFormCaption, lstviewContacts.SelectedItems(0).SubItems(3).Text) Then
                        lstviewContacts.Items.RemoveAt(lstviewContacts.SelectedIndices(0))
                        ucboClearIndex(ddlDesignation)
                        uTxtClear(txtContName, txtContAddress, txtContPhone, txtContMob, txtContEmail)
                        contIndex = -1
                    End If
                End If
                ' Runs on every Delete press and rewrites the second column as a 1-based serial,
                ' so after removing row 2 of 4 the remaining rows read 1, 2, 3.
                For i As Integer = 0 To lstviewContacts.Items.Count - 1
                    lstviewContacts.Items(i).SubItems(1).Text = i + 1
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtContPhone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContPhone.KeyPress
        Try
            ' Allows only digits (codes 48 to 57), backspace (8), comma (44) and hyphen (45); any
            ' other character is swallowed by setting Handled. And binds tighter than Or, so the
            ' digit range is tested as one pair.
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 44 Or Asc(e.KeyChar) = 45 Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtContMob_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtContMob.KeyPress
        Try
            If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Or Asc(e.KeyChar) = 44 Or Asc(e.KeyChar) = 45 Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

    Private Sub txtMale_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMale.KeyPress
        decimalTextBox(sender, True, e, 2, False)
    End Sub

    Private Sub txtFemale_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFemale.KeyPress
        decimalTextBox(sender, True, e, 2, False)
    End Sub

End Class
