Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Gathers every member field from the form into one Hashtable keyed by column name, then
    ''' updates or inserts the Member row inside the caller's transaction. Blank text, unchecked
    ''' date pickers and combos with no selected value become DBNull. It also sets the memberId
    ''' field for a new member, which saveMobile and saveEmail read afterwards, so it has to run
    ''' before them on the same transaction.
    ''' </summary>
    Private Sub saveMember(ByVal sqlTran As SqlTransaction)
        Dim htable As New Hashtable
        serialPrefix = txtPrefix.Text
        serialNo = txtMembershipNo.Text
        serialSuffix = txtSuffix.Text
        ' The stored number is the plain concatenation of the three boxes; for example, prefix
        ' "MB", number "0012" and an empty suffix give "MB0012".
        membershipNo = serialPrefix + serialNo + serialSuffix
        ' A number made only of blanks is stored as DBNull rather than as spaces.
        If Trim(String.IsNullOrWhiteSpace(membershipNo)) Then
            htable.Add("MembershipNo", DBNull.Value)
        Else
            ' Non-blank free text goes through strSQL before it is added, as does every free-text
            ' column below.
            htable.Add("MembershipNo", strSQL(membershipNo))
        End If
        ' In Visual Basic a string compared with Nothing treats Nothing as the empty string, so an
        ' empty box takes the DBNull branch while a box holding only spaces is still stored.
        If serialPrefix <> Nothing Then
            htable.Add("SerialPrefix", strSQL(serialPrefix))
        Else
            htable.Add("SerialPrefix", DBNull.Value)
        End If
        If serialNo <> Nothing Then
            ' The serial part goes through strCSV, the helper used for the id columns, while
            ' prefix and suffix go through strSQL.
            htable.Add("SerialNo", strCSV(serialNo))
        Else
            htable.Add("SerialNo", DBNull.Value)
        End If

        If serialSuffix <> Nothing Then
            htable.Add("SerialSuffix", strSQL(serialSuffix))
        Else
            htable.Add("SerialSuffix", DBNull.Value)
        End If
        ' Salutation and name are added without a blank check, so they are written as given even
        ' when empty.
        htable.Add("SalutationId", strCSV(ddlSalutation.SelectedValue))
        htable.Add("MemberName", strSQL(txtName.Text))
        If Trim(String.IsNullOrWhiteSpace(txtFather.Text)) Then
            htable.Add("FatherName", DBNull.Value)
        Else
            htable.Add("FatherName", strSQL(txtFather.Text))
        End If

        If Trim(String.IsNullOrWhiteSpace(txtSpouse.Text)) Then
            htable.Add("SpouseName", DBNull.Value)
        Else
            htable.Add("SpouseName", strSQL(txtSpouse.Text))
        End If

        If Trim(String.IsNullOrWhiteSpace(txtPermanentAddress.Text)) Then
            htable.Add("PermanentAdress", DBNull.Value)
        Else
            htable.Add("PermanentAdress", strSQL(txtPermanentAddress.Text))
        End If

        If Trim(String.IsNullOrWhiteSpace(txtPresentAddress.Text)) Then
            htable.Add("PresentAddress", DBNull.Value)
        Else
            htable.Add("PresentAddress", strSQL(txtPresentAddress.Text))
        End If

        ' A combo with no selected item has no SelectedValue, and its id column is stored as
        ' DBNull.
        If ddlArea.SelectedValue <> Nothing Then
            htable.Add("AreaId", strCSV(ddlArea.SelectedValue))
        Else
            htable.Add("AreaId", DBNull.Value)
        End If

        If ddlDistrict.SelectedValue <> Nothing Then
            htable.Add("DistrictId", strCSV(ddlDistrict.SelectedValue))
        Else
            htable.Add("DistrictId", DBNull.Value)
        End If
        If Trim(String.IsNullOrWhiteSpace(txtPhoneNo.Text)) Then
            htable.Add("ResPhone", DBNull.Value)
        Else
            htable.Add("ResPhone", strSQL(txtPhoneNo.Text))
        End If
        ' An unchecked date picker means no date was entered, whatever its Value shows.
        If dtpDOB.Checked = False Then
            htable.Add("DOB", DBNull.Value)
        Else
            htable.Add("DOB", sqlDate(dtpDOB.Value, True))
        End If
        ' Only the exact text "Male" gives "M"; any other text, including an empty selection,
        ' gives "F".
        htable.Add("Gender", IIf(ddlGender.Text = "Male", strSQL("M"), strSQL("F")))
        If ddlBloodGroup.SelectedValue <> Nothing Then
            htable.Add("BloodGroupId", strCSV(ddlBloodGroup.SelectedValue))
        Else
            htable.Add("BloodGroupId", DBNull.Value)
        End If
        If ddlReligion.SelectedValue <> Nothing Then
            htable.Add("ReligionId", strCSV(ddlReligion.SelectedValue))
        Else
            htable.Add("ReligionId", DBNull.Value)
        End If
        If ddlCaste.SelectedValue <> Nothing Then
            htable.Add("CasteId", strCSV(ddlCaste.SelectedValue))
        Else
            htable.Add("CasteId", DBNull.Value)
        End If
        If ddlMartialStatus.SelectedValue <> Nothing Then
            htable.Add("MaritalStatusId", strCSV(ddlMartialStatus.SelectedValue))
        Else
            htable.Add("MaritalStatusId", DBNull.Value)
        End If
        If Trim(String.IsNullOrWhiteSpace(txtOfficeAddress.Text)) Then
            htable.Add("OfficeAddress", DBNull.Value)
        Else
            htable.Add("OfficeAddress", strSQL(txtOfficeAddress.Text))
        End If

        If Trim(String.IsNullOrWhiteSpace(txtOfficePhoneNo.Text)) Then
            htable.Add("OfficePhone", DBNull.Value)
        Else
            htable.Add("OfficePhone", strSQL(txtOfficePhoneNo.Text))
        End If
        If ddlDesignation.SelectedValue <> Nothing Then
            htable.Add("DesignationId", strCSV(ddlDesignation.SelectedValue))
        Else
            htable.Add("DesignationId", DBNull.Value)
        End If
        If ddlMemberType.SelectedValue <> Nothing Then
            htable.Add("MemberTypeId", strCSV(ddlMemberType.SelectedValue))
        Else
            htable.Add("MemberTypeId", DBNull.Value)
        End If
        If dtpDOJ.Checked = False Then
            htable.Add("DOJ", DBNull.Value)
        Else
            htable.Add("DOJ", sqlDate(dtpDOJ.Value, True))
        End If
        If ddlResponsibility.SelectedValue <> Nothing Then
            htable.Add("ResponsibilityId", strCSV(ddlResponsibility.SelectedValue))
        Else
            htable.Add("ResponsibilityId", DBNull.Value)
        End If


        If ddlInformation1.SelectedValue <> Nothing Then
            htable.Add("Information1Id", strCSV(ddlInformation1.SelectedValue))
        Else
            htable.Add("Information1Id", DBNull.Value)
        End If
        If ddlInformation2.SelectedValue <> Nothing Then
            htable.Add("Information2Id", strCSV(ddlInformation2.SelectedValue))
        Else
            htable.Add("Information2Id", DBNull.Value)
        End If
        If ddlInformation3.SelectedValue <> Nothing Then
            htable.Add("Information3Id", strCSV(ddlInformation3.SelectedValue))
        Else
            htable.Add("Information3Id", DBNull.Value)
        End If
        If Trim(String.IsNullOrWhiteSpace(txtInformation4.Text)) Then
            htable.Add("Information4", DBNull.Value)
        Else
            htable.Add("Information4", strSQL(txtInformation4.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtInformation5.Text)) Then
            htable.Add("Information5", DBNull.Value)
        Else
            htable.Add("Information5", strSQL(txtInformation5.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtInformation6.Text)) Then
            htable.Add("Information6", DBNull.Value)
        Else
            htable.Add("Information6", strSQL(txtInformation6.Text))
        End If
        If dtpInfo7.Checked = False Then
            htable.Add("Information7", DBNull.Value)
        Else
            htable.Add("Information7", sqlDate(dtpInfo7.Value, True))
        End If
        If dtpInfo8.Checked = False Then
            htable.Add("Information8", DBNull.Value)
        Else
            htable.Add("Information8", sqlDate(dtpInfo8.Value, True))
        End If
        If dtpInfo9.Checked = False Then
            htable.Add("Information9", DBNull.Value)
        Else
            htable.Add("Information9", sqlDate(dtpInfo9.Value, True))
        End If
        If dtpDOR.Checked = False Then
            htable.Add("DOR", DBNull.Value)
        Else
            htable.Add("DOR", sqlDate(dtpDOR.Value, True))
        End If
        If ddlReason.SelectedValue <> Nothing Then
            htable.Add("ReleavingReasonId", strCSV(ddlReason.SelectedValue))
        Else
            htable.Add("ReleavingReasonId", DBNull.Value)
        End If
        If Trim(String.IsNullOrWhiteSpace(txtNomineeName.Text)) Then
            htable.Add("NomineeName", DBNull.Value)
        Else
            htable.Add("NomineeName", strSQL(txtNomineeName.Text))
        End If
        If dtpNomineeDOB.Checked = False Then
            htable.Add("NomineeDOB", DBNull.Value)
        Else
            htable.Add("NomineeDOB", sqlDate(dtpNomineeDOB.Value, True))
        End If
        If ddlRelationship.SelectedValue <> Nothing Then
            htable.Add("NomRelationshipId", strCSV(ddlRelationship.SelectedValue))
        Else
            htable.Add("NomRelationshipId", DBNull.Value)
        End If
        If Trim(String.IsNullOrWhiteSpace(txtNomineeAddress.Text)) Then
            htable.Add("NomineeAddress", DBNull.Value)
        Else
            htable.Add("NomineeAddress", strSQL(txtNomineeAddress.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtNomineePhone.Text)) Then
            htable.Add("NomineePhone", DBNull.Value)
        Else
            htable.Add("NomineePhone", strSQL(txtNomineePhone.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtRemarks.Text)) Then
            htable.Add("Remarks", DBNull.Value)
        Else
            htable.Add("Remarks", strSQL(txtRemarks.Text))
        End If
        If ddlQualification.SelectedValue <> Nothing Then
            htable.Add("QualificationId", strCSV(ddlQualification.SelectedValue))
        Else
            htable.Add("QualificationId", DBNull.Value)
        End If
        ' This uses the same blank test as the other text fields, written without the Trim
        ' wrapper.
        If String.IsNullOrWhiteSpace(txtAdharCardNo.Text) Then
            htable.Add("UID", DBNull.Value)
        Else
            htable.Add("UID", strCSV(txtAdharCardNo.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtPanCardNo.Text)) Then
            htable.Add("PanCardNo", DBNull.Value)
        Else
            htable.Add("PanCardNo", strSQL(txtPanCardNo.Text))
        End If
        If ddlOccupation.SelectedValue <> Nothing Then
            htable.Add("OccupationId", strCSV(ddlOccupation.SelectedValue))
        Else
            htable.Add("OccupationId", DBNull.Value)
        End If
        ' Every member saved through this form is marked with type "I".
        htable.Add("TypeOfMember", strSQL("I"))
        ' In edit mode the existing row is updated by MemberId, and its mobile and email rows are
        ' removed so saveMobile and saveEmail can write the current lists back in full.
        If editMode = True Then
            saveRecords("Member", htable, "MemberId=" & memberId, conMember, sqlTran)
            deleteRecords("MemberMob", "MemberId=" & memberId, conMember, sqlTran)
            deleteRecords("MemberEmail", "MemberId=" & memberId, conMember, sqlTran)
        Else
            ' A new id is drawn within the same transaction and kept in the memberId field for the
            ' child rows. MemberId and fee category 1 are added only on insert, so an update
            ' leaves both columns out of the hashtable.
            memberId = getNewId("MemberId", "Member", conMember, sqlTran)
            htable.Add("MemberId", memberId)
            htable.Add("FeesCategoryId", 1L)
            saveRecords("Member", htable, "", conMember, sqlTran)
        End If
        ' Only a new member's number is remembered for the next proposal.
        If editMode = False Then
        If serialPrefix <> Nothing Then
            setParams("MEMBERSHIP_PREFIX", serialPrefix, conMember, sqlTran)
        Else
            setParams("MEMBERSHIP_PREFIX", Nothing, conMember, sqlTran)
        End If
        ' Both branches pass serialNo itself, so the serial-number parameter gets the box text as
        ' it stands, whereas prefix and suffix get Nothing when empty.
        If serialNo <> Nothing Then
            setParams("MEMBERSHIP_SERIALNO", serialNo, conMember, sqlTran)
        Else
            setParams("MEMBERSHIP_SERIALNO", serialNo, conMember, sqlTran)
        End If

        If serialSuffix <> Nothing Then
            setParams("MEMBERSHIP_SUFFIX", serialSuffix, conMember, sqlTran)
        Else
            setParams("MEMBERSHIP_SUFFIX", Nothing, conMember, sqlTran)
        End If
        End If
    End Sub
    ''' <summary>
    ''' Inserts one MemberMob row per list view entry, or, when the list is empty, a single row
    ''' built from the entry boxes. It depends on saveMember having set memberId and, in edit mode,
    ''' having cleared the old rows.
    ''' </summary>
    Private Sub saveMobile(ByVal sqlTran As SqlTransaction)
        Dim htable As New Hashtable
        If lstviewMobNos.Items.Count > 0 Then
            ' Rows are written from the last list item to the first, and SlNo comes from the
            ' item's own column rather than the loop index, so two items holding serials 1 and 2
            ' still store 1 and 2.
            For i As Integer = lstviewMobNos.Items.Count - 1 To 0 Step -1
                ' A fresh Hashtable per row is needed because Hashtable.Add throws on a key that
                ' is already present.
                htable = New Hashtable
                htable.Add("MemberId", memberId)
                ' Columns 1 to 4 of each item hold serial, country code, number and the preference
                ' marker, which counts only when it reads exactly "Prefered".
                htable.Add("SlNo", strCSV(lstviewMobNos.Items(i).SubItems(1).Text))
                htable.Add("CountryCode", strSQL((lstviewMobNos.Items(i).SubItems(2).Text)))
                htable.Add("MobNo", strSQL(lstviewMobNos.Items(i).SubItems(3).Text))
                htable.Add("PrefredMob", IIf(lstviewMobNos.Items(i).SubItems(4).Text = "Prefered", strSQL("Y"), strSQL("N")))
                saveRecords("MemberMob", htable, "", conMember, sqlTran)
            Next
        Else
            ' The fallback row is saved only when both the country code and the number are
            ' non-blank, and it always gets serial 1.
            If Trim(txtCountryCode.Text) <> "" And Trim(txtMobNo.Text) <> "" Then
                htable = New Hashtable
                htable.Add("MemberId", memberId)
                htable.Add("SlNo", 1)
                htable.Add("CountryCode", strSQL(txtCountryCode.Text))
                htable.Add("MobNo", strSQL(txtMobNo.Text))
                htable.Add("PrefredMob", IIf(chkMobPref.Checked = True, strSQL("Y"), strSQL("N")))
                saveRecords("MemberMob", htable, "", conMember, sqlTran)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works like saveMobile for MemberEmail rows: list items go from last to first with columns 1
    ''' to 3 as serial, address and preference marker. When the list is empty, a single serial-1 row
    ''' comes from txtEmailId, provided that box is not blank.
    ''' </summary>
    Private Sub saveEmail(ByVal sqlTran As SqlTransaction)
        Dim htable As New Hashtable
        If lstViewEmail.Items.Count > 0 Then
            For i As Integer = lstViewEmail.Items.Count - 1 To 0 Step -1
                ' A new Hashtable per item avoids Hashtable.Add throwing on the repeated MemberId
                ' key.
                htable = New Hashtable
                htable.Add("MemberId", memberId)
                htable.Add("SlNo", strCSV(lstViewEmail.Items(i).SubItems(1).Text))
                htable.Add("EmailId", strSQL(lstViewEmail.Items(i).SubItems(2).Text))
                htable.Add("PrefredId", IIf(lstViewEmail.Items(i).SubItems(3).Text = "Prefered", strSQL("Y"), strSQL("N")))
                saveRecords("MemberEmail", htable, "", conMember, sqlTran)
            Next
        Else
            If Trim(txtEmailId.Text) <> "" Then
                htable = New Hashtable
                htable.Add("MemberId", memberId)
                htable.Add("SlNo", 1)
                htable.Add("EmailId", strSQL(txtEmailId.Text))
                htable.Add("PrefredId", IIf(chkEmailPref.Checked = True, strSQL("Y"), strSQL("N")))
                saveRecords("MemberEmail", htable, "", conMember, sqlTran)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deleting is allowed only for a member loaded in edit mode. In new mode there is no stored
    ''' row, so it shows a message, moves focus to the name box and returns False.
    ''' </summary>
    Private Function isValidDelete() As Boolean
        If editMode = False Then
            uMsgD("in 'New' Mode")
            txtName.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub deleteImage()
        ' Photos live beside the executable as ContactPhotos\<memberId>.jpg, the same path
        ' loadImage reads.
        Dim imgDir As String = Application.StartupPath & "\ContactPhotos"
        If File.Exists(imgDir & "\" & memberId & ".jpg") Then
            File.Delete(imgDir & "\" & memberId & ".jpg")
        End If
    End Sub
    ''' <summary>
    ''' Mobile and email rows are removed before the Member row, all under the given transaction.
    ''' </summary>
    Private Sub deleteMemberDetails(ByVal sqlTran As SqlTransaction)
        deleteRecords("MemberMob", "MemberId=" & memberId, conMember, sqlTran)
        deleteRecords("MemberEmail", "MemberId=" & memberId, conMember, sqlTran)
        deleteRecords("Member", "MemberId=" & memberId, conMember, sqlTran)
        ' The photo file is deleted straight away on disk, outside the transaction, so a later
        ' rollback of the database deletes would not bring it back.
        deleteImage()
    End Sub
    ''' <summary>
    ''' Shows the stored photo for the given id and switches the links, so only "remove" shows when
    ''' a photo exists and only "add" when it does not.
    ''' </summary>
    Private Sub loadImage(ByVal currentId As String)
        Dim imgDir As String = Application.StartupPath & "\ContactPhotos"
        If File.Exists(imgDir & "\" & currentId & ".jpg") Then
            Dim fstream As New FileStream(imgDir & "\" & currentId & ".jpg", FileMode.Open, FileAccess.Read)
            Using img As Image = Image.FromStream(fstream)
                ' The picture is copied into a new Bitmap because an image from Image.FromStream
                ' needs its stream kept open. The copy lets the stream be closed and the file
                ' released, so it can later be deleted or replaced.
                pbContactImg.Image = New Bitmap(img)
            End Using
            fstream.Close()
            lnkRemovePhoto.Visible = True
            lnkAddPhoto.Visible = False
        Else
            lnkRemovePhoto.Visible = False
            lnkAddPhoto.Visible = True
        End If


    End Sub

End Class
