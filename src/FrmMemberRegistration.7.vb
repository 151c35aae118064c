' Event handlers for the member registration form. They cover the e-mail list, saving and deleting
' a member, loading a member to edit, the lookup combo boxes, the optional date pickers and input
' filters on the number fields. In the e-mail list view, column 1 holds each row's 1-based
' position, and every move or delete rewrites it. Save and delete each run inside one
' SqlTransaction opened on conMember, which is rolled back only if an exception comes before
' Commit. F12 on a lookup combo stores a number in the shared gMasterForm before opening that
' lookup's form modally, and Delete sets the combo's SelectedValue to -1.
Imports System.Data.SqlClient


Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver

#Region "Control Events"

    ''' <summary>
    ''' Moves the selected e-mail row up one place by rebuilding it as a new item, removing the old
    ''' row and inserting the copy one position higher.
    ''' </summary>
    Private Sub btnEmailUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailUp.Click
        Dim lstvwItem As ListViewItem
        Try
            Try
                Dim i, index As Integer
                lstvwItem = New ListViewItem

                index = -1
                ' The loop keeps overwriting index, so with several rows selected the last one is
                ' moved; with none selected, index stays -1.
                For i = 0 To (lstViewEmail.Items.Count - 1)
                    If lstViewEmail.Items(i).Selected Then
                        index = i
                    End If
                Next

                ' Index 0 is already the top row, so only index 1 or more moves; -1 (no selection)
                ' is also excluded here.
                If index > 0 Then
                    ' A new ListViewItem already has its own first column with empty text, so
                    ' these adds fill columns 1 to 4: position, address, preference text and a Y/N
                    ' flag derived from that text.
                    lstvwItem.SubItems.Add(lstViewEmail.Items(index).SubItems(1).Text)
                    lstvwItem.SubItems.Add(lstViewEmail.Items(index).SubItems(2).Text)
                    lstvwItem.SubItems.Add(lstViewEmail.Items(index).SubItems(3).Text)
                    lstvwItem.SubItems.Add(IIf(lstViewEmail.Items(index).SubItems(3).Text = "Prefered", "Y", "N"))
                    ' Remove must come before Insert, so index - 1 still points at the row just
                    ' above the original. For example, with rows 0..2 and row 2 selected, the copy
                    ' lands at 1 and the old row 1 slides to 2.
                    lstViewEmail.Items(index).Remove()
                    lstViewEmail.Items.Insert(index - 1, lstvwItem)
                    lstViewEmail.Items(index - 1).Selected = True
                    ' Rows have shifted, so any position recorded by a double-click for editing is
                    ' dropped.
                    emailIndex = -1
                    ' Renumbers column 1 from the new order, so after the move above the rows read
                    ' 1, 2, 3 again.
                    For i = 0 To (lstViewEmail.Items.Count - 1)
                        lstViewEmail.Items(i).SubItems(1).Text = i + 1
                    Next
                End If
            Catch ex As Exception
                errorTrap(ex.Message, "Item")
            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the up button: the selected row is rebuilt and reinserted one position lower.
    ''' </summary>
    Private Sub btnEmailDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmailDown.Click
        Dim lstvwItem As ListViewItem
        Try
            Try
                Dim i, index As Integer
                lstvwItem = New ListViewItem

                index = -1
                For i = 0 To (lstViewEmail.Items.Count - 1)
                    If lstViewEmail.Items(i).Selected Then
                        index = i
                    End If
                Next

                ' Skips when nothing is selected or the last row is selected. For example, with 3
                ' rows, index 2 stays put, while index 0 becomes 1.
                If index <> -1 And index <> lstViewEmail.Items.Count - 1 Then
                    lstvwItem.SubItems.Add(lstViewEmail.Items(index).SubItems(1).Text)
                    lstvwItem.SubItems.Add(lstViewEmail.Items(index).SubItems(2).Text)
                    lstvwItem.SubItems.Add(lstViewEmail.Items(index).SubItems(3).Text)
                    lstvwItem.SubItems.Add(IIf(lstViewEmail.Items(index).SubItems(3).Text = "Prefered", "Y", "N"))
                    lstViewEmail.Items(index).Remove()
                    ' After the Remove the list is one shorter, so index + 1 places the copy
                    ' directly after the row that followed it.
                    lstViewEmail.Items.Insert(index + 1, lstvwItem)
                    lstViewEmail.Items(index + 1).Selected = True
                    emailIndex = -1
                    For i = 0 To (lstViewEmail.Items.Count - 1)
                        lstViewEmail.Items(i).SubItems(1).Text = i + 1
                    Next
                End If

            Catch ex As Exception
                errorTrap(ex.Message, "Item")
            End Try
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Loads the first selected row into the entry box and the preference check box for editing.
    ''' With no row selected, SelectedItems(0) throws and the catch reports it.
    ''' </summary>
    Private Sub lstViewEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstViewEmail.DoubleClick
        Try
            txtEmailId.Text = lstViewEmail.SelectedItems(0).SubItems(2).Text
            chkEmailPref.Checked = IIf(lstViewEmail.SelectedItems(0).SubItems(3).Text = "Prefered", True, False)
            ' Records which row is being edited; the move and delete handlers reset it to -1 when
            ' rows shift.
            emailIndex = lstViewEmail.SelectedIndices(0)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' On the Delete key, asks for confirmation and removes the first selected e-mail row.
    ''' </summary>
    Private Sub lstViewEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstViewEmail.KeyDown
        Dim index As Integer
        Try
            If e.KeyCode = Keys.Delete Then
                Dim i As Integer
                For i = 0 To (lstViewEmail.Items.Count - 1)
                    If lstViewEmail.Items(i).Selected Then
                        ' index is only a flag here (1 means at least one row is selected), not a
                        ' row position.
                        index = 1
                    End If
                Next

                If index = 1 Then
                    ' The confirmation shows the address from column 2 of the first selected row.
                    If uMsgBoxDelete(cnstFormCaption, lstViewEmail.SelectedItems(0).SubItems(2).Text) = True Then
                        lstViewEmail.Items.RemoveAt(lstViewEmail.SelectedIndices(0))
                        uTxtClear(txtEmailId)
                        emailIndex = -1
                    End If
                End If
                ' Renumbering runs on every Delete press, even when nothing was selected or the
                ' user declined.
                For i = 0 To (lstViewEmail.Items.Count - 1)
                    lstViewEmail.Items(i).SubItems(1).Text = i + 1
                Next
            End If
        Catch ex As Exception

            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then saves the member inside one transaction on conMember, so the writes made by
    ''' save are committed together or rolled back together.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim transSave As SqlClient.SqlTransaction
        Dim isTransBegunSave As Boolean
        Try


            ' When validation fails, nothing is opened and only the cursor is reset.
            If isValidSave() = True Then
                transSave = conMember.BeginTransaction
                isTransBegunSave = True
                Me.Cursor = Cursors.WaitCursor
                save(transSave)
                transSave.Commit()
                ' The flag is cleared straight after Commit, so an exception from refreshForm or
                ' Focus does not try to roll back a committed transaction.
                isTransBegunSave = False
                refreshForm()
                txtName.Focus()
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' Rollback happens only when BeginTransaction succeeded and Commit has not yet run.
            If isTransBegunSave = True Then
                transSave.Rollback()
            End If

            ' A Membership No. already held breaks the unique index on SerialNo (2601); any
            ' other failure reports its own message.
            If TypeOf ex Is SqlException AndAlso CType(ex, SqlException).Number = 2601 Then
                uMsgE("Membership No. Already Exists")
            Else
                errorTrap(ex.Message, "Item")
            End If
            ' Focus goes to the membership number on every failure, not only the duplicate-number
            ' case.
            txtMembershipNo.Focus()
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Asks for confirmation with the member's name, then removes the member's details inside one
    ''' transaction.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim transDelete As SqlClient.SqlTransaction
        Dim isTransBegunDelete As Boolean
        Try
            If isValidDelete() = True Then
                ' Declining the prompt leaves the data and form unchanged, apart from resetting
                ' the cursor.
                If uMsgBoxDelete(cnstFormCaption, txtName.Text) = True Then
                    transDelete = conMember.BeginTransaction
                    isTransBegunDelete = True
                    deleteMemberDetails(transDelete)
                    transDelete.Commit()
                    ' Cleared after Commit for the same reason as in btnSave: later failures must
                    ' not roll back committed work.
                    isTransBegunDelete = False
                    refreshForm()
                    txtPrefix.Focus()
                End If
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            If isTransBegunDelete = True Then
                transDelete.Rollback()
            End If
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Name")
        End Try
    End Sub


    ''' <summary>
    ''' Reads gSelectReturnId after selectMember returns, and loads that member only when it is not
    ''' -1.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try

            selectMember()

            If gSelectReturnId <> -1 Then     ''Member Edit
                getMemberDetails(gSelectReturnId)
            End If

            txtPrefix.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other lookup combos, this one has no Delete handling, and any exception from
    ''' opening the form is silently ignored.
    ''' </summary>
    Private Sub ddlSalutation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlSalutation.KeyDown
        Try
            If e.KeyValue = Keys.F12 Then
                gMasterForm = 3
                FrmSalutation.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The gMasterForm value set before each modal form differs across these handlers: 1 to 6, 8 to
    ''' 16 and 18.
    ''' </summary>
    Private Sub ddlArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlArea.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 1
            FrmArea.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ' SelectedValue is set to -1 as a Long, the same literal type used by every combo
            ' here.
            ddlArea.SelectedValue = -1L
        End If

    End Sub

    Private Sub ddlDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlDistrict.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 2
            FrmDistrict.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlDistrict.SelectedValue = -1L
        End If

    End Sub

    Private Sub ddlBloodGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlBloodGroup.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 4
            FrmBloodGroup.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlBloodGroup.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlOccupation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlOccupation.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 16
            FrmOccupation.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlOccupation.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlReligion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlReligion.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 5
            FrmReligion.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlReligion.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlCaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlCaste.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 6
            frmCaste.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlCaste.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlDesignation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlDesignation.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 9
            FrmDesignation.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlDesignation.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlMemberType.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 8
            frmMemberType.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlMemberType.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlResponsibility_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlResponsibility.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 10
            frmResponsibility.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlResponsibility.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlQualification_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlQualification.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 11
            FrmQualification.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlQualification.SelectedValue = -1L
        End If
    End Sub


    Private Sub ddlInformation1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation1.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 13
            FrmInformation1.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlInformation1.SelectedValue = -1L
        End If
    End Sub


    Private Sub ddlInformation2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation2.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 14
            frmInformation2.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlInformation2.SelectedValue = -1L
        End If
    End Sub

    Private Sub ddlInformation3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation3.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 15
            frmInformation3.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlInformation3.SelectedValue = -1L
        End If
    End Sub


    Private Sub ddlReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlReason.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 12
            FrmReleavingReason.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlReason.SelectedValue = -1L
        End If
    End Sub


    ''' <summary>
    ''' These five date handlers act only when the picker itself has focus, so values set in code
    ''' while loading a member do not trigger them.
    ''' </summary>
    Private Sub dtpDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDOJ.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            ' The check compares the control's Name string, so renaming a picker silently disables
            ' its handler.
            If Me.ActiveControl.Name = "dtpDOJ" Then
                If dtpDOJ.Checked = False Then
                    ' An unchecked picker is moved to today's date and Checked is cleared again
                    ' after the assignment. For example, unchecking a picker that shows an old
                    ' date leaves it unchecked and showing today.
                    dtpDOJ.Value = Now.Date
                    dtpDOJ.Checked = False
                End If
            End If
        End If
    End Sub


    Private Sub dtpInfo7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInfo7.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpInfo7" Then
                If dtpInfo7.Checked = False Then
                    dtpInfo7.Value = Now.Date
                    dtpInfo7.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub dtpInfo8_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInfo8.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpInfo8" Then
                If dtpInfo8.Checked = False Then
                    dtpInfo8.Value = Now.Date
                    dtpInfo8.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub dtpInfo9_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInfo9.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpInfo9" Then
                If dtpInfo9.Checked = False Then
                    dtpInfo9.Value = Now.Date
                    dtpInfo9.Checked = False
                End If
            End If
        End If
    End Sub
    Private Sub dtpDOR_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDOR.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpDOR" Then
                If dtpDOR.Checked = False Then
                    dtpDOR.Value = Now.Date
                    dtpDOR.Checked = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Key filtering for the membership number is delegated entirely to decimalTextBox.
    ''' </summary>
    Private Sub txtMembershipNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMembershipNo.KeyPress
        Call decimalTextBox(sender, True, e, 2, False)
    End Sub

    ''' <summary>
    ''' Allows only digits, Backspace, comma and hyphen, so a line such as 0442345-6, 98765 can be
    ''' typed. Any other key press, including a space, is swallowed by setting Handled.
    ''' </summary>
    Private Sub txtPhoneNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhoneNo.KeyPress
        Try
            ' Keys.Back has the value 8, the same as Asc of the backspace character, so the
            ' comparison lets Backspace through.
            If (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) Or Asc(e.KeyChar) = Keys.Back Or Asc(e.KeyChar) = Asc(",") Or Asc(e.KeyChar) = Asc("-") Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the home phone field: digits, Backspace, comma and hyphen only.
    ''' </summary>
    Private Sub txtOfficePhoneNo_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOfficePhoneNo.KeyPress
        Try
            If (Asc(e.KeyChar) >= Asc("0") And Asc(e.KeyChar) <= Asc("9")) Or Asc(e.KeyChar) = Keys.Back Or Asc(e.KeyChar) = Asc(",") Or Asc(e.KeyChar) = Asc("-") Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same F12/Delete pattern as the other lookup combos, using value 18.
    ''' </summary>
    Private Sub ddlRelationship_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlRelationship.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 18
            frmRelationship.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlRelationship.SelectedValue = -1L
        End If
    End Sub
#End Region


    Private Sub ddlSalutation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlSalutation.SelectedIndexChanged

    End Sub
End Class
