' Handles keyboard, date and list-editing events for an entry form. F12 on a lookup combo writes a
' code into the shared gMasterForm and then opens a modal master dialog, and Delete clears the
' combo. Date pickers are pinned to today while unchecked, and the phone box filters keystrokes.
' The email and contact list views share one editing pattern: Add appends a row, or overwrites the
' row whose position a double-click stored in emailIndex or contIndex. Up and down buttons move
' the selected row and renumber column 1, and Delete in the email list removes a confirmed row.
' Those index fields hold -1 for "append", and moves, deletes and completed adds set them back to
' -1 so a later Add cannot overwrite a row that has shifted.
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Public Class frmOrganization : Inherits System.Windows.Forms.Form : Implements IObserver

    ''' <summary>
    ''' F12 stores 3 in gMasterForm before ShowDialog, so the value is already set for the whole
    ''' time the modal dialog is open. The Delete branch is empty, so the salutation keeps its
    ''' selection.
    ''' </summary>
    Private Sub ddlSalutation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlSalutation.KeyDown
        Try

            If e.KeyValue = Keys.F12 Then
                gMasterForm = 3
                FrmSalutation.ShowDialog()
            ElseIf e.KeyValue = Keys.Delete Then

            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Delete assigns SelectedValue = -1, which leaves the combo with no choice as long as no item
    ''' is keyed -1.
    ''' </summary>
    Private Sub ddlArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlArea.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 1
            FrmArea.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlArea.SelectedValue = -1
        End If
    End Sub

    ''' <summary>
    ''' This handler and the ones after it follow the area pattern and differ only in the
    ''' gMasterForm value and the dialog they open.
    ''' </summary>
    Private Sub ddlDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlDistrict.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 2
            FrmDistrict.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlDistrict.SelectedValue = -1
        End If
    End Sub

    ''' <summary>
    ''' ddlDesignation also feeds the contact editor below, so pressing Delete here clears the
    ''' designation of the contact being typed.
    ''' </summary>
    Private Sub ddlDesignation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlDesignation.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 9
            FrmDesignation.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlDesignation.SelectedValue = -1
        End If
    End Sub

    Private Sub ddlMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlMemberType.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 8
            frmMemberType.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlMemberType.SelectedValue = -1
        End If
    End Sub

    Private Sub ddlInformation1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation1.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 13
            FrmInformation1.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlInformation1.SelectedValue = -1
        End If
    End Sub

    Private Sub ddlInformation2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation2.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 14
            frmInformation2.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlInformation2.SelectedValue = -1
        End If
    End Sub

    Private Sub ddlInformation3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation3.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 15
            frmInformation3.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlInformation3.SelectedValue = -1
        End If
    End Sub

    Private Sub ddlReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlReason.KeyDown
        If e.KeyValue = Keys.F12 Then
            gMasterForm = 12
            FrmReleavingReason.ShowDialog()
        ElseIf e.KeyValue = Keys.Delete Then
            ddlReason.SelectedValue = -1
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the picker itself has focus, so dates set by code while another control is
    ''' active pass through untouched. With the checkbox cleared, the date is pinned to today and
    ''' Checked is set False again after the Value assignment so the picker stays unchecked. Any
    ''' ValueChanged raised by that assignment finds the same date and stops.
    ''' </summary>
    Private Sub dtpDOJ_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDOJ.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpDOJ" Then
                If Not dtpDOJ.Checked Then
                    dtpDOJ.Value = Now.Date
                    dtpDOJ.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as dtpDOJ. The match is on the Name string, so renaming the picker in the designer
    ''' makes this handler do nothing.
    ''' </summary>
    Private Sub dtpInfo7_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpInfo7.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpInfo7" Then
                If Not dtpInfo7.Checked Then
                    dtpInfo7.Value = Now.Date
                    dtpInfo7.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub dtpInfo8_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpInfo8.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpInfo8" Then
                If Not dtpInfo8.Checked Then
                    dtpInfo8.Value = Now.Date
                    dtpInfo8.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub dtpInfo9_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpInfo9.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpInfo9" Then
                If Not dtpInfo9.Checked Then
                    dtpInfo9.Value = Now.Date
                    dtpInfo9.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same unchecked-means-today rule, applied to dtpDOR.
    ''' </summary>
    Private Sub dtpDOR_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDOR.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "dtpDOR" Then
                If Not dtpDOR.Checked Then
                    dtpDOR.Value = Now.Date
                    dtpDOR.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub txtMembershipNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMembershipNo.KeyPress
        ' Keystroke filtering for this box is delegated to decimalTextBox, with this text box
        ' passed as the sender.
        decimalTextBox(sender, True, e, 2, False)
    End Sub

    Private Sub txtPhoneNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPhoneNo.KeyPress
        Try
            ' VB evaluates And before Or, so this reads as (digit 0-9) Or backspace (8) Or comma
            ' (44) Or hyphen (45). For example, '7' is 55 and passes, while a space (32) or '+'
            ' (43) sets Handled and is dropped.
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

#Region "EMAIL"

    ''' <summary>
    ''' Three gates run in order: isvalidEmailId, then checkValidEmail on the text (its failure
    ''' shows a message), then the duplicate check isEmailExists.
    ''' </summary>
    Private Sub btnAddEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddEmail.Click
        Try
            Dim lstEmail As New ListViewItem
            Dim count As Integer = lstViewEmail.Items.Count
            If isvalidEmailId() Then
                If checkValidEmail(txtEmailId.Text) Then
                    If isEmailExists() = False Then
                        ' Checking "preferred" first marks every existing row as not preferred, so at most
                        ' one row carries "Y". This runs after the address is validated and checked for
                        ' duplicates.
                        If chkEmailPref.Checked Then
                            For Each lst As ListViewItem In lstViewEmail.Items
                                lst.SubItems(3).Text = "Not Prefered"
                                lst.SubItems(4).Text = "N"
                            Next
                        End If
                        ' emailIndex = -1 means append. With two rows present, the new row gets
                        ' serial 3 in SubItems(1), while SubItems(0) stays the item's own empty
                        ' text, which is why data columns start at 1.
                        If emailIndex = -1 Then
                            lstEmail.SubItems.Add(count + 1)
                            lstEmail.SubItems.Add(Trim(txtEmailId.Text))
                            lstEmail.SubItems.Add(IIf(chkEmailPref.Checked = True, "Prefered", "Not Prefered"))
                            lstEmail.SubItems.Add(IIf(chkEmailPref.Checked = True, "Y", "N"))
                            lstViewEmail.Items.Add(lstEmail)

                            uTxtClear(txtEmailId)
                            chkEmailPref.Checked = False
                        Else

                            ' Edit mode keeps the row's serial and rewrites columns 2-4 in place.
                            ' The label and the Y/N flag are written together so they always
                            ' agree.
                            lstViewEmail.Items(emailIndex).SubItems(2).Text = Trim(txtEmailId.Text)
                            lstViewEmail.Items(emailIndex).SubItems(3).Text = IIf(chkEmailPref.Checked = True, "Prefered", "Not Prefered")
                            lstViewEmail.Items(emailIndex).SubItems(4).Text = IIf(chkEmailPref.Checked = True, "Y", "N")

                            uTxtClear(txtEmailId)
                            chkEmailPref.Checked = False

                        End If
                    End If
                    ' Reached after an add, an edit or a rejected duplicate, so the editor returns
                    ' to append mode. An address that fails checkValidEmail skips this line and
                    ' keeps any pending edit.
                    emailIndex = -1
                    txtEmailId.Focus()
                Else
                    uMsgE("Invalid Email-ID")
                    txtEmailId.Focus()
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Finds the selected row by scanning every row, and with several selected the last one wins.
    ''' The test ind &gt; 0 excludes both "nothing selected" (-1) and the top row.
    ''' </summary>
    Private Sub btnEmailUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmailUp.Click
        Try
            Try
                Dim emailItem As New ListViewItem
                Dim ind As Integer = -1

                For i As Integer = 0 To lstViewEmail.Items.Count - 1
                    If lstViewEmail.Items(i).Selected Then
                        ind = i
                    End If
                Next

                If ind > 0 Then
                    ' The row is rebuilt rather than moved: columns 1-4 are copied into a fresh
                    ' item whose column 0 is empty like the originals. The old item is then
                    ' removed and the copy inserted one place higher.
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(1).Text)
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(2).Text)
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(3).Text)
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(4).Text)

                    lstViewEmail.Items(ind).Remove()
                    lstViewEmail.Items.Insert(ind - 1, emailItem)
                    lstViewEmail.Items(ind - 1).Selected = True
                    ' The rows have shifted, so a pending edit position could now name the wrong
                    ' row, and it is dropped.
                    emailIndex = -1

                    ' Serials are rewritten from position. For example, moving the third row up
                    ' makes it serial 2 and the former second row serial 3.
                    For i As Integer = 0 To lstViewEmail.Items.Count - 1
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

    Private Sub btnEmailDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmailDown.Click
        Try
            Try
                Dim emailItem As New ListViewItem
                Dim ind As Integer = -1

                For i As Integer = 0 To lstViewEmail.Items.Count - 1
                    If lstViewEmail.Items(i).Selected Then
                        ind = i
                    End If
                Next

                ' A move down needs a selection that is not already last. On an empty list ind
                ' stays -1 and nothing happens.
                If ind <> -1 And ind <> lstViewEmail.Items.Count - 1 Then
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(1).Text)
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(2).Text)
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(3).Text)
                    emailItem.SubItems.Add(lstViewEmail.Items(ind).SubItems(4).Text)

                    ' Removing the row first shifts the later rows up by one, so inserting at ind
                    ' + 1 places it just below its old neighbour. For example, with rows A, B, C
                    ' and A selected, the list becomes B, A, C.
                    lstViewEmail.Items(ind).Remove()
                    lstViewEmail.Items.Insert(ind + 1, emailItem)
                    lstViewEmail.Items(ind + 1).Selected = True
                    emailIndex = -1

                    For i As Integer = 0 To lstViewEmail.Items.Count - 1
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
    ''' Loads the first selected row into the editor and records its position in emailIndex, which
    ''' switches btnAddEmail into edit mode. Preference is read from the label in column 3, not the
    ''' Y/N column. With nothing selected, SelectedItems(0) throws and errorTrap reports it.
    ''' </summary>
    Private Sub lstViewEmail_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstViewEmail.DoubleClick
        Try
            txtEmailId.Text = lstViewEmail.SelectedItems(0).SubItems(2).Text
            chkEmailPref.Checked = IIf(lstViewEmail.SelectedItems(0).SubItems(3).Text = "Prefered", True, False)
            emailIndex = lstViewEmail.SelectedIndices(0)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub lstViewEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstViewEmail.KeyDown
        Try
            Dim icount As Integer
            ' The loop only detects whether any row is selected. Only the first selected row is
            ' removed, and only after uMsgBoxDelete confirms with that address shown.
            If e.KeyCode = Keys.Delete Then
                For i As Integer = 0 To lstViewEmail.Items.Count - 1
                    If lstViewEmail.Items(i).Selected Then
                        icount = 1
                    End If
                Next
                If icount = 1 Then
                    If uMsgBoxDelete(cnstFormCaption, lstViewEmail.SelectedItems(0).SubItems(2).Text) Then
                        lstViewEmail.Items.RemoveAt(lstViewEmail.SelectedIndices(0))
                        uTxtClear(txtEmailId)
                        emailIndex = -1
                    End If
                End If
                ' Renumbering runs on every Delete press, confirmed or not, so serials stay 1 to n
                ' after a removal.
                For i As Integer = 0 To lstViewEmail.Items.Count - 1
                    lstViewEmail.Items(i).SubItems(1).Text = i + 1
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "CONTACTS"


    ''' <summary>
    ''' Mirrors btnAddEmail with contIndex and a row of ten columns: 1 serial, 2 designation key, 3
    ''' designation text, 4-8 name, address, phone, mobile and email, 9 preference label, 10 Y/N
    ''' flag.
    ''' </summary>
    Private Sub btnAddContacts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddContacts.Click
        Try
            Dim lstContacts As New ListViewItem
            Dim count As Integer = lstviewContacts.Items.Count
            If isValidContact() Then
                If isNotContactsExists() Then

                    ' Clearing columns 9 and 10 on all rows before this one is written keeps at
                    ' most one preferred contact. In edit mode the edited row is cleared too and
                    ' then rewritten.
                    If chkContPrefer.Checked Then
                        For Each lst As ListViewItem In lstviewContacts.Items
                            lst.SubItems(9).Text = "Not Prefered"
                            lst.SubItems(10).Text = "N"
                        Next
                    End If

                    If contIndex = -1 Then
                        lstContacts.SubItems.Add(count + 1)
                        ' Both the designation key and its display text are stored, so a later
                        ' double-click can reselect the combo by key while the list still shows
                        ' readable text.
                        lstContacts.SubItems.Add(ddlDesignation.SelectedValue)
                        lstContacts.SubItems.Add(ddlDesignation.Text)
                        lstContacts.SubItems.Add(txtContName.Text)
                        lstContacts.SubItems.Add(txtContAddress.Text)
                        lstContacts.SubItems.Add(txtContPhone.Text)
                        lstContacts.SubItems.Add(txtContMob.Text)
                        lstContacts.SubItems.Add(txtContEmail.Text)
                        lstContacts.SubItems.Add(IIf(chkContPrefer.Checked = True, "Prefered", "Not Prefered"))
                        lstContacts.SubItems.Add(IIf(chkContPrefer.Checked = True, "Y", "N"))
                        lstviewContacts.Items.Add(lstContacts)

                        ucboClearIndex(ddlDesignation)
                        uTxtClear(txtContName, txtContAddress, txtContPhone, txtContMob, txtContEmail)
                        chkContPrefer.Checked = False
                    Else
                        ' Edit mode keeps the serial in column 1 and overwrites every other column
                        ' from the editor.
                        lstviewContacts.Items(contIndex).SubItems(2).Text = ddlDesignation.SelectedValue
                        lstviewContacts.Items(contIndex).SubItems(3).Text = ddlDesignation.Text
                        lstviewContacts.Items(contIndex).SubItems(4).Text = txtContName.Text
                        lstviewContacts.Items(contIndex).SubItems(5).Text = txtContAddress.Text
                        lstviewContacts.Items(contIndex).SubItems(6).Text = txtContPhone.Text
                        lstviewContacts.Items(contIndex).SubItems(7).Text = txtContMob.Text
                        lstviewContacts.Items(contIndex).SubItems(8).Text = txtContEmail.Text
                        lstviewContacts.Items(contIndex).SubItems(9).Text = IIf(chkContPrefer.Checked = True, "Prefered", "Not Prefered")
                        lstviewContacts.Items(contIndex).SubItems(10).Text = IIf(chkContPrefer.Checked = True, "Y", "N")

                        ucboClearIndex(ddlDesignation)
                        uTxtClear(txtContName, txtContAddress, txtContPhone, txtContMob, txtContEmail)
                        chkContPrefer.Checked = False
                    End If
                    ' Unlike the email add, contIndex is reset only when isNotContactsExists
                    ' passes, so a rejected duplicate leaves the pending edit in place.
                    contIndex = -1
                    ddlDesignation.Focus()
                End If

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same move-up logic as btnEmailUp, across ten columns and with a single error handler.
    ''' </summary>
    Private Sub btnContactUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContactUp.Click
        Try
            Dim contactsItem As New ListViewItem
            Dim ind As Integer = -1

            For i As Integer = 0 To lstviewContacts.Items.Count - 1
                If lstviewContacts.Items(i).Selected Then
                    ind = i
                End If
            Next

            If ind > 0 Then
                ' All ten columns are copied, including the designation key in column 2 that the
                ' double-click handler turns back into a combo selection.
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(1).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(2).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(3).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(4).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(5).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(6).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(7).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(8).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(9).Text)
                contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(10).Text)

                lstviewContacts.Items(ind).Remove()
                ' After the old item is removed, inserting at ind - 1 puts the copy above its
                ' former upper neighbour. Selecting it keeps repeated clicks moving the same
                ' contact.
                lstviewContacts.Items.Insert(ind - 1, contactsItem)
                lstviewContacts.Items(ind - 1).Selected = True
                contIndex = -1

                For i As Integer = 0 To lstviewContacts.Items.Count - 1
                    lstviewContacts.Items(i).SubItems(1).Text = i + 1
                Next
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnContactDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContactDown.Click
        Try
            Try
                Dim contactsItem As New ListViewItem
                Dim ind As Integer = -1

                For i As Integer = 0 To lstviewContacts.Items.Count - 1
                    If lstviewContacts.Items(i).Selected Then
                        ind = i
                    End If
                Next

                ' Same bounds as btnEmailDown, tested in the opposite order: no move without a
                ' selection or when the last row is selected.
                If ind <> lstviewContacts.Items.Count - 1 And ind <> -1 Then
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(1).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(2).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(3).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(4).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(5).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(6).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(7).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(8).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(9).Text)
                    contactsItem.SubItems.Add(lstviewContacts.Items(ind).SubItems(10).Text)

                    lstviewContacts.Items(ind).Remove()
                    lstviewContacts.Items.Insert(ind + 1, contactsItem)
                    lstviewContacts.Items(ind + 1).Selected = True
                    contIndex = -1

                    For i As Integer = 0 To lstviewContacts.Items.Count - 1
                        lstviewContacts.Items(i).SubItems(1).Text = i + 1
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
    ''' Fills the contact editor from the first selected row and stores its position in contIndex,
    ''' so the next btnAddContacts overwrites that row. With no selection, SelectedItems(0) throws
    ''' into errorTrap.
    ''' </summary>
    Private Sub lstviewContacts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstviewContacts.DoubleClick
        Try
            ddlDesignation.SelectedValue = CInt(lstviewContacts.SelectedItems(0).SubItems(2).Text) ' the keys' type, for Mono
            txtContName.Text = lstviewContacts.SelectedItems(0).SubItems(4).Text
            txtContAddress.Text = lstviewContacts.SelectedItems(0).SubItems(5).Text
            txtContPhone.Text = lstviewContacts.SelectedItems(0).SubItems(6).Text
            txtContMob.Text = lstviewContacts.SelectedItems(0).SubItems(7).Text
            txtContEmail.Text = lstviewContacts.SelectedItems(0).SubItems(8).Text
            ' Preference comes from the label in column 9, matching how btnAddContacts writes it.
            chkContPrefer.Checked = IIf(lstviewContacts.SelectedItems(0).SubItems(9).Text = "Prefered", True, False)
            contIndex = lstviewContacts.SelectedIndices(0)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region

End Class
