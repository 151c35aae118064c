' Handles the member registration form: it refreshes lookup combo boxes when an observer message
' names a master list, works out age from the date of birth, manages the contact photo, and
' maintains the mobile-number and email list views. The update method keeps each combo's selection
' across a refill by reading SelectedValue before calling ucboFillBySort and writing it back
' afterwards. An add button either appends a row or, when the form-level mobIndex (set by
' double-clicking a mobile row) or emailIndex is not -1, overwrites that row, and then resets the
' index to -1. Serial numbers in column 1 are recomputed after every reorder or delete so they
' match row position. Each handler catches its own errors, restores the default cursor and passes
' the message to errorTrap.
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Observer callback that dispatches on wMsg alone. Each tag refreshes one combo box from its
    ''' master table. A tag that matches none of the blocks leaves the form unchanged.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, _
                      ByVal sendby As String) Implements IObserver.update

        Dim lngVal As Integer

        ' Every block follows the same three steps: save the current SelectedValue, refill the
        ' list, then restore the saved value. If the saved id is no longer in the refilled list,
        ' the restore cannot select it.
        If wMsg = "<SALUTATION>" Then
            lngVal = Me.ddlSalutation.SelectedValue
            ' Unlike the other lists, the salutation source carries a WHERE clause that leaves one
            ' id out of the list.
            ucboFillBySort("SalutationId", "Salutation", "SalutationMaster WHERE SalutationId NOT IN (5)", _
                           Me.ddlSalutation, conMember, True, False, 1, "")
            Me.ddlSalutation.SelectedValue = lngVal
        End If

        If wMsg = "<AREA>" Then
            lngVal = Me.ddlArea.SelectedValue
            ucboFillBySort("AreaId", "Area", "AreaMaster", Me.ddlArea, conMember, _
                           False, False, 1, "")
            Me.ddlArea.SelectedValue = lngVal
        End If

        ' Not filtered by religion, so after this refill the caste list holds every caste,
        ' whatever religion is selected.
        If wMsg = "<DISTRICT>" Then
            lngVal = Me.ddlDistrict.SelectedValue
            ucboFillBySort("DistrictId", "District", "DistrictMaster", Me.ddlDistrict, conMember, _
                           False, False, 1, "")
            Me.ddlDistrict.SelectedValue = lngVal
        End If

        If wMsg = "<BLOODGROUP>" Then
            lngVal = Me.ddlBloodGroup.SelectedValue
            ucboFillBySort("BloodGroupId", "BloodGroup", "BloodGroupMaster", Me.ddlBloodGroup, conMember, _
                           False, False, 1, "")
            Me.ddlBloodGroup.SelectedValue = lngVal
        End If

        If wMsg = "<MARITALSTATUS>" Then
            lngVal = Me.ddlMartialStatus.SelectedValue
            ucboFillBySort("MaritalStatusId", "MaritalStatus", "MaritalStatusMaster", Me.ddlMartialStatus, conMember, _
                           False, False, 1, "")
            Me.ddlMartialStatus.SelectedValue = lngVal
        End If

        If wMsg = "<RELIGION>" Then
            lngVal = Me.ddlReligion.SelectedValue
            ucboFillBySort("ReligionId", "Religion", "ReligionMaster", Me.ddlReligion, conMember, _
                           False, False, 1, "")
            Me.ddlReligion.SelectedValue = lngVal
        End If

        If wMsg = "<CASTE>" Then
            lngVal = Me.ddlCaste.SelectedValue
            ucboFillBySort("CasteId", "Caste", "CasteMaster", Me.ddlCaste, conMember, _
                           False, False, 1, "")
            Me.ddlCaste.SelectedValue = lngVal
        End If

        If wMsg = "<DESIGNATION>" Then
            lngVal = Me.ddlDesignation.SelectedValue
            ucboFillBySort("DesignationId", "Designation", "DesignationMaster", Me.ddlDesignation, conMember, _
                           False, False, 1, "")
            Me.ddlDesignation.SelectedValue = lngVal
        End If

        If wMsg = "<QUALIFICATION>" Then
            lngVal = Me.ddlQualification.SelectedValue
            ucboFillBySort("QualificationId", "Qualification", "QualificationMaster", Me.ddlQualification, conMember, _
                           False, False, 1, "")
            Me.ddlQualification.SelectedValue = lngVal
        End If

        If wMsg = "<MEMBERTYPE>" Then
            lngVal = Me.ddlMemberType.SelectedValue
            ucboFillBySort("MemberTypeId", "MemberType", "MemberTypeMaster", Me.ddlMemberType, conMember, _
                           False, False, 1, "")
            Me.ddlMemberType.SelectedValue = lngVal
        End If

        If wMsg = "<RESPONSIBILITY>" Then
            lngVal = Me.ddlResponsibility.SelectedValue
            ucboFillBySort("ResponsibilityId", "Responsibility", "ResponsibilityMaster", Me.ddlResponsibility, conMember, _
                           False, False, 1, "")
            Me.ddlResponsibility.SelectedValue = lngVal
        End If

        If wMsg = "<RELEAVINGREASON>" Then
            lngVal = Me.ddlReason.SelectedValue
            ucboFillBySort("ReleavingReasonId", "ReleavingReason", "ReleavingReasonMaster", Me.ddlReason, conMember, _
                           False, False, 1, "")
            Me.ddlReason.SelectedValue = lngVal
        End If

        ' The Information, occupation and relationship lists pass 2 rather than 1 in the same
        ' argument position as the earlier lists.
        If wMsg = "<INFORMATION1>" Then
            lngVal = Me.ddlInformation1.SelectedValue
            ucboFillBySort("Information1Id", "Information1", "Information1Master", Me.ddlInformation1, conMember, _
                           False, False, 2, "")
            Me.ddlInformation1.SelectedValue = lngVal
        End If

        If wMsg = "<INFORMATION2>" Then
            lngVal = Me.ddlInformation2.SelectedValue
            ucboFillBySort("Information2Id", "Information2", "Information2Master", Me.ddlInformation2, conMember, _
                           False, False, 2, "")
            Me.ddlInformation2.SelectedValue = lngVal
        End If

        If wMsg = "<INFORMATION3>" Then
            lngVal = Me.ddlInformation3.SelectedValue
            ucboFillBySort("Information3Id", "Information3", "Information3Master", Me.ddlInformation3, conMember, _
                           False, False, 2, "")
            Me.ddlInformation3.SelectedValue = lngVal
        End If

        If wMsg = "<OCCUPATION>" Then
            lngVal = Me.ddlOccupation.SelectedValue
            ucboFillBySort("OccupationId", "Occupation", "OccupationMaster", Me.ddlOccupation, conMember, _
                           False, False, 2, "")
            Me.ddlOccupation.SelectedValue = lngVal
        End If

        If wMsg = "<RELATIONSHIP>" Then
            lngVal = Me.ddlRelationship.SelectedValue
            ucboFillBySort("RelationshipId", "RelationshipName", "RelationshipMaster", Me.ddlRelationship, conMember, _
                           False, False, 2, "")
            Me.ddlRelationship.SelectedValue = lngVal
        End If
    End Sub

    ''' <summary>
    ''' The wait cursor is reset in both paths so a failure inside init does not leave it showing.
    ''' </summary>
    Private Sub frmMemberRegistration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            init()
            Me.txtPrefix.Select()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Refills the caste combo with only the castes of the chosen religion. For example, religion
    ''' id 3 builds the source "CasteMaster WHERE ReligionId=3".
    ''' </summary>
    Private Sub ddlReligion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlReligion.SelectedIndexChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                ' The refill runs only while ddlReligion itself is the focused control. Selection
                ' changes made while focus is elsewhere, such as during load or an update refill,
                ' leave the caste list as it is.
                If Me.ActiveControl.Name = "ddlReligion" Then
                    If Me.ddlReligion.SelectedValue <> Nothing Then
                        ' CInt turns the selected value into a number before it is joined into the
                        ' WHERE text.
                        ucboFillBySort("CasteId", "Caste", "CasteMaster WHERE ReligionId=" & CInt(Me.ddlReligion.SelectedValue), Me.ddlCaste, conMember, False, False, 1, "")
                    End If
                End If
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dtpDOB_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDOB.ValueChanged
        If Not IsNothing(Me.ActiveControl) Then
            ' The same focus guard applies, so only changes made while the picker has focus
            ' recompute the age.
            If Me.ActiveControl.Name = "dtpDOB" Then
                Dim nowYear As String = Now.Year
                Dim dob As String = Me.dtpDOB.Value
                ' Takes the four characters at offset 7 of the date's string form as the year. The
                ' string form must put the four-digit year there for the age to be right.
                Dim year As String = dob.Substring(7, 4)
                ' Age is the difference of calendar years, less one while this year's birthday is
                ' still to come.
                Dim yeart As String = Val(nowYear) - Val(year)
                ' Example: the current year minus the birth year gives 24. If adding 24 years to
                ' the birth date lands after today, the birthday is still to come, so the age
                ' becomes 23.
                If Me.dtpDOB.Value.Date.AddYears(Val(yeart)) > Now.Date Then yeart = yeart - 1

                ' Shows an age only when the box is ticked and the age is positive. A zero or
                ' negative result, such as a birth date later in the current year, blanks the
                ' field.
                If Me.dtpDOB.Checked = True And yeart > 0 Then
                    Me.txtAge.Text = IIf(yeart = 0, String.Empty, yeart)
                Else
                    Me.txtAge.Text = ""
                End If

                ' Unticking the box clears the age and sets the picker back to today. Checked is
                ' set to False again after Value so the box ends up unticked whatever the Value
                ' assignment does to it.
                If Me.dtpDOB.Checked = False Then
                    Me.txtAge.Text = ""
                    Me.dtpDOB.Value = DateAndTime.Now.Date
                    Me.dtpDOB.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Load, but calls refreshForm instead of init. Focus goes back to
    ''' txtPrefix afterwards.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            refreshForm()
            Me.txtPrefix.Select()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmMemberRegistration_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    ''' <summary>
    ''' The country code, mobile number and Aadhaar fields all use decimalTextBox with the same
    ''' arguments. A change to the allowed input for one field should be weighed against all three.
    ''' </summary>
    Private Sub txtCountryCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountryCode.KeyPress
        decimalTextBox(CType(sender, TextBox), True, e, 2, False)
    End Sub

    Private Sub txtMobNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobNo.KeyPress
        decimalTextBox(CType(sender, TextBox), True, e, 2, False)
    End Sub

    Private Sub txtAdharCardNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdharCardNo.KeyPress
        decimalTextBox(CType(sender, TextBox), True, e, 2, False)
    End Sub

    Private Sub lnkAddPhoto_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddPhoto.LinkClicked
        Try
            Using OpenFile As New OpenFileDialog()
                With OpenFile
                    .CheckFileExists = True
                    .ShowReadOnly = False
                    .Filter = "All Files |*.*| bitmap Files(*)| *.bmp;*.gif;*.jpg"
                    ' Index 2 picks the second description/pattern pair in Filter, so the dialog
                    ' opens on the image-extension filter.
                    .FilterIndex = 2
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The old image is disposed only after the picture box holds the new one,
                        ' so the box never points at a disposed image. Image.FromFile keeps the
                        ' chosen file locked while the loaded image lives.
                        Dim oldImg As System.Drawing.Image = Me.pbContactImg.Image
                        Me.pbContactImg.Image = System.Drawing.Image.FromFile(.FileName)
                        If oldImg IsNot Nothing Then oldImg.Dispose()
                        Me.pbContactImg.SizeMode = PictureBoxSizeMode.StretchImage
                        ' After a photo is loaded, only the remove link is shown, and it is
                        ' brought to the front.
                        Me.lnkRemovePhoto.Visible = True
                        Me.lnkAddPhoto.Visible = False
                        Me.lnkRemovePhoto.BringToFront()
                    End If
                End With
            End Using
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub lnkRemovePhoto_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRemovePhoto.LinkClicked
        Try
            ' Clears the picture box before disposing the old image, for the same reason as in the
            ' add handler. The link visibility is then set from whether an image remains.
            Dim oldImg As System.Drawing.Image = Me.pbContactImg.Image
            Me.pbContactImg.Image = Nothing
            If oldImg IsNot Nothing Then oldImg.Dispose()
            If Not Me.pbContactImg.Image Is Nothing Then
                Me.lnkRemovePhoto.Visible = True
                Me.lnkAddPhoto.Visible = False
                Me.lnkRemovePhoto.BringToFront()
            Else
                Me.lnkRemovePhoto.Visible = False
                Me.lnkAddPhoto.Visible = True
                Me.lnkAddPhoto.BringToFront()
            End If
            deleteImage()
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Mobile row columns: SubItems(1) is the serial, (2) the country code, (3) the number, (4) the
    ''' preference label and (5) the Y/N flag. SubItems(0) is the item's own empty text.
    ''' </summary>
    Private Sub btnaddMob_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnaddMob.Click
        Dim objList As System.Windows.Forms.ListViewItem
        Dim lvChildItem As System.Windows.Forms.ListViewItem
        Dim mobNoIndex As Integer
        Try
            lvChildItem = New System.Windows.Forms.ListViewItem
            mobNoIndex = Me.lstviewMobNos.Items.Count
            ' Validation comes before any row is touched, so a rejected number leaves both the
            ' list and the preference flags unchanged.
            If Not isValidMobileNo() Then Exit Sub

            ' Clears the preference on every row, including a row being edited, before the new
            ' values are written. This keeps the new or edited row as the only preferred one.
            If Me.chkMobPref.Checked = True Then
                For Each objList In Me.lstviewMobNos.Items
                    objList.SubItems(4).Text = "Not Prefered"
                    objList.SubItems(5).Text = "N"
                Next
            End If

            If mobIndex = -1 Then
                ' The serial is the row count taken before the add, plus one. For example, with 2
                ' existing rows the new row gets 3.
                lvChildItem.SubItems.Add(mobNoIndex + 1)
                lvChildItem.SubItems.Add(Me.txtCountryCode.Text)
                lvChildItem.SubItems.Add(Me.txtMobNo.Text)
                lvChildItem.SubItems.Add(IIf(Me.chkMobPref.Checked = True, "Prefered", "Not Prefered"))
                lvChildItem.SubItems.Add(IIf(Me.chkMobPref.Checked = True, "Y", "N"))
                Me.lstviewMobNos.Items.Add(lvChildItem)

                uTxtClear(txtMobNo, Me.txtCountryCode)
                Me.txtCountryCode.Text = mobCode
                Me.chkMobPref.Checked = False
            Else
                ' In edit mode the row at mobIndex keeps its serial, and only columns 2 to 5 are
                ' overwritten.
                Me.lstviewMobNos.Items.Item(mobIndex).SubItems(2).Text = Me.txtCountryCode.Text
                Me.lstviewMobNos.Items.Item(mobIndex).SubItems(3).Text = Me.txtMobNo.Text
                Me.lstviewMobNos.Items.Item(mobIndex).SubItems(4).Text = IIf(Me.chkMobPref.Checked = True, "Prefered", "Not Prefered")
                Me.lstviewMobNos.Items.Item(mobIndex).SubItems(5).Text = IIf(Me.chkMobPref.Checked = True, "Y", "N")

                uTxtClear(txtCountryCode, Me.txtMobNo)
                Me.txtCountryCode.Text = mobCode
                Me.chkMobPref.Checked = False
            End If
            ' Resetting to -1 puts the next click back into add mode, whichever branch ran.
            mobIndex = -1
            Me.txtMobNo.Focus()
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnMobUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMobUp.Click
        Dim objItem As System.Windows.Forms.ListViewItem
        Dim intCounter As Integer
        Dim intIndex As Integer
        Try
            objItem = New System.Windows.Forms.ListViewItem
            intIndex = -1
            ' When several rows are selected, the last selected index is the one used.
            For intCounter = 0 To Me.lstviewMobNos.Items.Count - 1
                If Me.lstviewMobNos.Items(intCounter).Selected Then
                    intIndex = intCounter
                End If
            Next
            ' Index 0 is already at the top, and -1 means nothing is selected, so both cases are
            ' skipped.
            If intIndex > 0 Then
                ' The row is rebuilt into a new item from columns 1 to 4. The Y/N flag is derived
                ' from the preference label rather than copied.
                objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(1).Text)
                objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(2).Text)
                objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(3).Text)
                objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(4).Text)
                objItem.SubItems.Add(IIf(Me.lstviewMobNos.Items(intIndex).SubItems(4).Text = "Prefered", "Y", "N"))
                Me.lstviewMobNos.Items(intIndex).Remove()
                ' Example: with 3 rows and index 2 selected, the row is removed and reinserted at
                ' index 1. The renumbering loop then rewrites the serials as 1, 2, 3.
                Me.lstviewMobNos.Items.Insert(intIndex - 1, objItem)
                Me.lstviewMobNos.Items(intIndex - 1).Selected = True
                ' Moving a row shifts indices, so any pending edit position is dropped.
                Me.mobIndex = -1
                For intCounter = 0 To Me.lstviewMobNos.Items.Count - 1
                    Me.lstviewMobNos.Items(intCounter).SubItems(1).Text = intCounter + 1
                Next
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnMobDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMobDown.Click
        Try
            Dim objItem As System.Windows.Forms.ListViewItem
            Dim intCounter As Integer
            Dim intIndex As Integer
            Try
                objItem = New System.Windows.Forms.ListViewItem
                intIndex = -1
                For intCounter = 0 To Me.lstviewMobNos.Items.Count - 1
                    If Me.lstviewMobNos.Items(intCounter).Selected Then
                        intIndex = intCounter
                    End If
                Next
                ' Skips when the last row is selected or when nothing is selected. Otherwise the
                ' rebuilt row goes in one place lower, after the original is removed.
                If intIndex <> Me.lstviewMobNos.Items.Count - 1 And intIndex <> -1 Then
                    objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(1).Text)
                    objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(2).Text)
                    objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(3).Text)
                    objItem.SubItems.Add(Me.lstviewMobNos.Items(intIndex).SubItems(4).Text)
                    objItem.SubItems.Add(IIf(Me.lstviewMobNos.Items(intIndex).SubItems(4).Text = "Prefered", "Y", "N"))
                    Me.lstviewMobNos.Items(intIndex).Remove()
                    Me.lstviewMobNos.Items.Insert(intIndex + 1, objItem)
                    Me.lstviewMobNos.Items(intIndex + 1).Selected = True
                    Me.mobIndex = -1
                    For intCounter = 0 To Me.lstviewMobNos.Items.Count - 1
                        Me.lstviewMobNos.Items(intCounter).SubItems(1).Text = intCounter + 1
                    Next
                End If
            Catch ex As Exception
                ' The inner catch reports errors without resetting the cursor. The outer catch
                ' only sees errors that this inner block does not already handle.
                errorTrap(ex.Message, "Item")
            End Try
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected row into the editors and records its index, so the next add click
    ''' overwrites that row instead of appending. With no row selected, SelectedItems(0) throws and
    ''' errorTrap reports it.
    ''' </summary>
    Private Sub lstviewMobNos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstviewMobNos.DoubleClick

        Try
            Me.txtCountryCode.Text = Me.lstviewMobNos.SelectedItems(0).SubItems(2).Text
            Me.txtMobNo.Text = Me.lstviewMobNos.SelectedItems(0).SubItems(3).Text
            ' The checkbox state is taken from the preference label in column 4, not from the Y/N
            ' column.
            Me.chkMobPref.Checked = IIf(Me.lstviewMobNos.SelectedItems(0).SubItems(4).Text = "Prefered", True, False)
            Me.mobIndex = Me.lstviewMobNos.SelectedIndices(0)

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub lstviewMobNos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstviewMobNos.KeyDown
        Dim intCounter As Integer
        Dim lstValue As Integer
        Try
            If e.KeyCode = Keys.Delete Then
                ' lstValue becomes 1 if any row is selected. Only the first selected row is
                ' offered for deletion and then removed.
                For intCounter = 0 To Me.lstviewMobNos.Items.Count - 1
                    If Me.lstviewMobNos.Items(intCounter).Selected Then lstValue = 1
                Next
                If lstValue = 1 Then

                    ' The confirmation prompt shows the mobile number from column 3.
                    If uMsgBoxDelete(cnstFormCaption, Me.lstviewMobNos.SelectedItems(0).SubItems(3).Text) Then
                        Me.lstviewMobNos.Items.RemoveAt(Me.lstviewMobNos.SelectedIndices(0))
                        uTxtClear(txtMobNo)
                        Me.txtCountryCode.Text = mobCode
                        Me.mobIndex = -1
                    End If
                End If
                ' Serials are rewritten on every Delete key press, whether or not a row was
                ' removed.
                For intCounter = 0 To Me.lstviewMobNos.Items.Count - 1
                    Me.lstviewMobNos.Items(intCounter).SubItems(1).Text = intCounter + 1
                Next
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Email row columns: SubItems(1) is the serial, (2) the trimmed address, (3) the preference
    ''' label and (4) the Y/N flag.
    ''' </summary>
    Private Sub btnAddEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddEmail.Click
        Dim lvChildItem As System.Windows.Forms.ListViewItem
        Dim objList As System.Windows.Forms.ListViewItem
        ' This local only supplies the new row's serial. The edit position is the form-level
        ' Me.emailIndex used below.
        Dim emailIndex As Integer
        Try
            lvChildItem = New System.Windows.Forms.ListViewItem
            emailIndex = Me.lstViewEmail.Items.Count

            If Not isvalidEmailId() Then Exit Sub

            ' Three gates apply in order: isvalidEmailId exits silently, a failed checkValidEmail
            ' shows an "Invalid Email-ID" message, and when isEmailExists is true no row is added
            ' or changed.
            If checkValidEmail(Me.txtEmailId.Text) Then
                If isEmailExists() = False Then
                    ' Only one address may be preferred, so every row is cleared before the new
                    ' or edited row takes the flag. This runs after the format and duplicate checks.
                    If Me.chkEmailPref.Checked = True Then
                        For Each objList In Me.lstViewEmail.Items
                            objList.SubItems(3).Text = "Not Prefered"
                            objList.SubItems(4).Text = "N"
                        Next
                    End If
                    If Me.emailIndex = -1 Then
                        lvChildItem.SubItems.Add(emailIndex + 1)
                        lvChildItem.SubItems.Add(Trim(Me.txtEmailId.Text))
                        lvChildItem.SubItems.Add(IIf(Me.chkEmailPref.Checked = True, "Prefered", "Not Prefered"))
                        lvChildItem.SubItems.Add(IIf(Me.chkEmailPref.Checked = True, "Y", "N"))
                        Me.lstViewEmail.Items.Add(lvChildItem)

                        uTxtClear(txtEmailId)
                        Me.chkEmailPref.Checked = False
                    Else
                        ' In edit mode the address and both preference columns of the row at
                        ' Me.emailIndex are overwritten, and its serial is kept.
                        Me.lstViewEmail.Items.Item(Me.emailIndex).SubItems(2).Text = Trim(Me.txtEmailId.Text)
                        Me.lstViewEmail.Items.Item(Me.emailIndex).SubItems(3).Text = IIf(Me.chkEmailPref.Checked = True, "Prefered", "Not Prefered")
                        Me.lstViewEmail.Items.Item(Me.emailIndex).SubItems(4).Text = IIf(Me.chkEmailPref.Checked = True, "Y", "N")

                        uTxtClear(txtEmailId)
                        Me.chkEmailPref.Checked = False
                    End If
                End If
                ' Reached after a valid address whether or not it was a duplicate, so the edit
                ' position is cleared in both cases.
                Me.emailIndex = -1
                Me.txtEmailId.Focus()
            Else
                uMsgE("Invalid Email-ID")
                Me.txtEmailId.Focus()
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
