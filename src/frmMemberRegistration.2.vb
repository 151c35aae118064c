' Prepares and validates the member registration form. init runs initForm and then refreshForm.
' refreshForm puts the form in new-record state: it rebuilds the list columns, fills the lookup
' combos, clears the inputs, loads captions and membership-number parts through informCaption, and
' selects the default salutation. The validation functions check typed mobile numbers and emails
' against the list views, skipping the row held in mobIndex or emailIndex, while isValidSave and
' isSerialNoExists guard a save. save runs the member, mobile and email steps with the caller's
' transaction, then writes the photo file outside it.
Imports System.Data.SqlClient
Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' The title icon is set first, then refreshForm clears and fills everything, so calling init
    ''' puts the form in the same state as a fresh open.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        mdlForm.showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Each call loads one combo's id and text columns from a master table over conMember. The
    ''' salutation call carries a WHERE clause in its table argument, so id 5 never appears there.
    ''' It is also the only call passing True as the sixth argument. The last five calls pass the
    ''' number 2 where the others pass the string "1".
    ''' </summary>
    Private Sub initCombo()
        '-----------------Fill the Salutation Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("SalutationId", "Salutation", "SalutationMaster WHERE SalutationId NOT IN (5)", ddlSalutation, conMember, True, False, "1", "")
        '-----------------Fill the Area Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("AreaId", "Area", "AreaMaster", ddlArea, conMember, False, False, "1", "")
        '-----------------Fill the District Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("DistrictId", "District", "DistrictMaster", ddlDistrict, conMember, False, False, "1", "")
        '-----------------Fill the BloodGroup Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("BloodGroupId", "BloodGroup", "BloodGroupMaster", ddlBloodGroup, conMember, False, False, "1", "")
        '-----------------Fill the MaritalStatus Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("MaritalStatusId", "MaritalStatus", "MaritalStatusMaster", ddlMartialStatus, conMember, False, False, "1", "")
        '-----------------Fill the Religion Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("ReligionId", "Religion", "ReligionMaster", ddlReligion, conMember, False, False, "1", "")
        '-----------------Fill the Caste Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("CasteId", "Caste", "CasteMaster", ddlCaste, conMember, False, False, "1", "")
        '-----------------Fill the Designation Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("DesignationId", "Designation", "DesignationMaster", ddlDesignation, conMember, False, False, "1", "")
        '-----------------Fill the Qualification Table----------------------------------------------------------------------
        mdlCombo.ucboFillBySort("QualificationId", "Qualification", "QualificationMaster", ddlQualification, conMember, False, False, "1", "")
        '-----------------Fill the MemberType table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("MemberTypeId", "MemberType", "MemberTypeMaster", ddlMemberType, conMember, False, False, "1", "")
        '-----------------Fill the Responsibility table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("ResponsibilityId", "Responsibility", "ResponsibilityMaster", ddlResponsibility, conMember, False, False, "1", "")
        '-----------------Fill the ReleavingReason table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("ReleavingReasonId", "ReleavingReason", "ReleavingReasonMaster", ddlReason, conMember, False, False, "1", "")
        '-----------------Fill the Information1 table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("Information1Id", "Information1", "Information1Master", ddlInformation1, conMember, False, False, 2, "")
        '-----------------Fill the Information2 table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("Information2Id", "Information2", "Information2Master", ddlInformation2, conMember, False, False, 2, "")
        '-----------------Fill the Information3 table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("Information3Id", "Information3", "Information3Master", ddlInformation3, conMember, False, False, 2, "")
        '-----------------Fill the Occupation table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("OccupationId", "Occupation", "OccupationMaster", ddlOccupation, conMember, False, False, 2, "")
        '-----------------Fill the Relationship table-------------------------------------------------------------------------
        mdlCombo.ucboFillBySort("RelationshipId", "RelationshipName", "RelationshipMaster", ddlRelationship, conMember, False, False, 2, "")

    End Sub

    Private Sub refreshForm()
        ddlGender.Text = "Male"
        ' A memberId of -1 together with editMode False marks the form as holding a new, unsaved
        ' member.
        memberId = -1
        ' Columns are rebuilt before the items are cleared below; listLoad clears the columns
        ' first, so repeated refreshes do not stack extra columns.
        listLoad()
        editMode = mdlForm.changeMode(Me, cnstFormCaption, False)
        initCombo()
        lblTerminated.Visible = False
        ' uTxtClear below empties txtCountryCode again. The value that stays is the one
        ' informCaption writes after re-reading mobCode.
        txtCountryCode.Text = mobCode
        ' An index of -1 means no list row is being edited, so the duplicate checks compare
        ' against every row.
        mobIndex = -1
        emailIndex = -1
        pbContactImg.Image = Nothing
        lnkAddPhoto.Visible = True
        lnkRemovePhoto.Visible = False
        pbContactImg.BringToFront()
        lnkAddPhoto.BringToFront()
        lnkRemovePhoto.BringToFront()
        mdlTextbox.uTxtClear(txtMembershipNo, txtPrefix, txtSuffix, txtName, txtPermanentAddress, txtPresentAddress, txtPhoneNo, txtAge, txtAdharCardNo, txtPanCardNo, txtRemarks, txtOfficePhoneNo, txtInformation4, txtInformation5, txtInformation6, txtOfficeAddress, txtCountryCode, txtMobNo, txtEmailId, txtFather, txtSpouse, txtNomineeName, txtNomineeAddress, txtNomineePhone)
        lstviewMobNos.Items.Clear()
        lstViewEmail.Items.Clear()
        chkEmailPref.Checked = False
        chkMobPref.Checked = False
        ' Each picker is reset to today. All except dtpNomineeDOB are then unchecked.
        dtpDOB.Value = Now.Date
        dtpNomineeDOB.Value = Now.Date
        dtpDOJ.Value = Now.Date
        dtpInfo7.Value = Now.Date
        dtpInfo8.Value = Now.Date
        dtpInfo9.Value = Now.Date
        dtpDOR.Value = Now.Date
        dtpDOB.Checked = False
        dtpDOJ.Checked = False
        dtpInfo7.Checked = False
        dtpInfo8.Checked = False
        dtpInfo9.Checked = False
        dtpDOR.Checked = False
        informCaption()
        ' This must come after initCombo, because the saved default salutation id can only be
        ' selected once the list is filled.
        ' As an Integer, the keys' own type: Mono's SelectedValue matches only that type.
        ddlSalutation.SelectedValue = CInt(Val(mdlDatabase.getParams("IND_DEFAULT_SALUTID", conMember, Nothing)))
    End Sub
    ''' <summary>
    ''' A caption that is missing or empty falls back to "InformationN", because a VB string
    ''' compared with Nothing also matches "". For example, an empty INFORMATION3CAPTION makes
    ''' lblInformation3 read "Information3". The method also reloads the country code and the
    ''' membership number parts on every refresh.
    ''' </summary>
    Private Sub informCaption()
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        mobCode = getRegistry("COUNTRY_CODE")
        gInfo1Caption = getRegistry("INFORMATION1CAPTION")
        gInfo2Caption = getRegistry("INFORMATION2CAPTION")
        gInfo3Caption = getRegistry("INFORMATION3CAPTION")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        gInfo7Caption = getRegistry("INFORMATION7CAPTION")
        gInfo8Caption = getRegistry("INFORMATION8CAPTION")
        gInfo9Caption = getRegistry("INFORMATION9CAPTION")

        txtCountryCode.Text = mobCode

        If gInfo1Caption = Nothing Then gInfo1Caption = "Information1"
        If gInfo2Caption = Nothing Then gInfo2Caption = "Information2"
        If gInfo3Caption = Nothing Then gInfo3Caption = "Information3"
        If gInfo4Caption = Nothing Then gInfo4Caption = "Information4"
        If gInfo5Caption = Nothing Then gInfo5Caption = "Information5"
        If gInfo6Caption = Nothing Then gInfo6Caption = "Information6"
        If gInfo7Caption = Nothing Then gInfo7Caption = "Information7"
        If gInfo8Caption = Nothing Then gInfo8Caption = "Information8"
        If gInfo9Caption = Nothing Then gInfo9Caption = "Information9"

        lblInformation1.Text = gInfo1Caption
        lblInformation2.Text = gInfo2Caption
        lblInformation3.Text = gInfo3Caption
        lblInformation4.Text = gInfo4Caption
        lblInformation5.Text = gInfo5Caption
        lblInformation6.Text = gInfo6Caption
        lblInformation7.Text = gInfo7Caption
        lblInformation8.Text = gInfo8Caption
        lblInformation9.Text = gInfo9Caption
        'Getting parameters
        serialPrefix = getParams("MEMBERSHIP_PREFIX", conMember, Nothing)
        serialSuffix = getParams("MEMBERSHIP_SUFFIX", conMember, Nothing)
        membershipSerialNo = getParams("MEMBERSHIP_SERIALNO", conMember, Nothing)
        ' An empty MEMBERSHIP_SERIALNO also counts as Nothing here, so no database lookup is made
        ' and the number box is left blank.
        If membershipSerialNo <> Nothing Then
            getSerialNo(Nothing)
        Else
            serialNo = Nothing
        End If
        txtPrefix.Text = serialPrefix
        txtSuffix.Text = serialSuffix
        txtMembershipNo.Text = serialNo
        ' The full number is prefix, serial and suffix joined in that order. For example, "M-",
        ' "0012" and "/A" give "M-0012/A".
        membershipNo = serialPrefix + serialNo + serialSuffix

    End Sub

    ''' <summary>
    ''' Asks the database function FN_Mmgt_GETPIECECODE for a serial based on membershipSerialNo and
    ''' stores it in the serialNo field; nothing is returned to the caller. If no row comes back,
    ''' serialNo keeps its previous value.
    ''' </summary>
    Private Function getSerialNo(Optional ByVal sqlTran As Object = Nothing)
        Dim da As SqlDataAdapter = New SqlDataAdapter()
        Dim strSQL As String = "SELECT dbo.FN_Mmgt_GETPIECECODE (@SerialNo)"

        cmd = New SqlClient.SqlCommand(strSQL, conMember)
        cmd.Parameters.AddWithValue("@SerialNo", membershipSerialNo)
        ' When the connection has an open transaction, SqlClient requires the command to carry it.
        ' The optional argument lets a caller run this lookup inside its save.
        If sqlTran IsNot Nothing Then
            cmd.Transaction = sqlTran
        End If
        Dim da1 = New SqlClient.SqlDataAdapter(cmd)
        dt = New DataTable
        da1.Fill(dt)

        If dt.Rows.Count > 0 Then
            ' The function's result has no column name, so the adapter names it "Column1" in the
            ' DataTable.
            serialNo = dt.Rows(0)("Column1").ToString
        End If

    End Function
    Private Sub listLoad()
        With lstviewMobNos
            .Columns.Clear()
            .CheckBoxes = False
            ' Zero-width columns stay hidden but still hold data. isMobileExists reads the number
            ' from index 3, and index 5 holds the hidden preferred flag.
            .Columns.Add("Select", 0)   '0
            .Columns.Add("SlNo", 20)  '1
            .Columns.Add("Code", 28)
            .Columns.Add("Number", 82)
            .Columns.Add("Preffered", 84)
            .Columns.Add("Preffered", 0)    'IsPref
            .MultiSelect = False
            .FullRowSelect = True
            .View = View.Details
            .HeaderStyle = ColumnHeaderStyle.None
        End With
        With lstViewEmail
            .Columns.Clear()
            .CheckBoxes = False
            ' The email sits at index 2, which is the index isEmailExists compares. Index 4 is the
            ' hidden preferred flag.
            .Columns.Add("Select", 0)
            .Columns.Add("SlNo", 18)
            .Columns.Add("Email", 120)
            .Columns.Add("Preffered", 84)
            .Columns.Add("Preffered", 0)
            .MultiSelect = False
            .FullRowSelect = True
            .View = View.Details
            .HeaderStyle = ColumnHeaderStyle.None
        End With
    End Sub

    ''' <summary>
    ''' Trim turns the Boolean into "True" or "False", and If converts it back, so the test only
    ''' asks whether the box is blank. The email format is checked later, in isValidSave.
    ''' </summary>
    Private Function isvalidEmailId() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtEmailId.Text)) Then
            uMsgE("Enter Email-ID")
            isvalidEmailId = False
            txtEmailId.Clear()
            txtEmailId.Focus()
            Exit Function
        End If
        isvalidEmailId = True
    End Function

    ''' <summary>
    ''' Checks run in order: country code, then number, then length, then duplicates, stopping at
    ''' the first failure. Only fewer than 10 characters is rejected, so a longer entry passes the
    ''' length test.
    ''' </summary>
    Private Function isValidMobileNo() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtCountryCode.Text)) Then
            uMsgE("Enter Country Code")
            isValidMobileNo = False
            txtCountryCode.Focus()
            Exit Function
        ElseIf Trim(String.IsNullOrWhiteSpace(txtMobNo.Text)) Then
            uMsgE("Enter Mobile Number")
            isValidMobileNo = False
            txtMobNo.Focus()
            Exit Function
        ElseIf txtMobNo.Text.Length < 10 Then
            uMsgE("Mobile number must contain 10 digits")
            isValidMobileNo = False
            txtMobNo.Focus()
            Exit Function
        ElseIf isMobileExists() = True Then
            uMsgE("Mobile Number already added")
            uTxtClear(txtMobNo)
            txtCountryCode.Text = mobCode
            mobIndex = -1
            isValidMobileNo = False
            txtMobNo.Focus()
            Exit Function
        End If
        isValidMobileNo = True
    End Function

    ''' <summary>
    ''' Only the number column is compared; the country code is not. The row at mobIndex is skipped,
    ''' so saving an edited row with its own unchanged number is not a duplicate. For example, with
    ''' mobIndex = 2, a match only in row 2 returns False.
    ''' </summary>
    Private Function isMobileExists() As Boolean
        Dim iCount As Integer
        For iCount = 0 To lstviewMobNos.Items.Count - 1
            If iCount = mobIndex Then Continue For
            If lstviewMobNos.Items(iCount).SubItems(3).Text = txtMobNo.Text Then
                isMobileExists = True
                Exit Function
            End If
        Next
        isMobileExists = False
    End Function

    ''' <summary>
    ''' Unlike isMobileExists, this reports the duplicate itself, clearing the box and resetting
    ''' emailIndex before returning True.
    ''' </summary>
    Private Function isEmailExists() As Boolean
        Dim iCount As Integer
        For iCount = 0 To lstViewEmail.Items.Count - 1
            If iCount = emailIndex Then Continue For
            If lstViewEmail.Items(iCount).SubItems(2).Text = txtEmailId.Text Then
                uMsgE("Email-ID already added")
                txtEmailId.Clear()
                emailIndex = -1
                isEmailExists = True
                Exit Function
            End If
        Next
        isEmailExists = False
    End Function

    ''' <summary>
    ''' The checks stop at the first failure, so the email format is tested only when salutation,
    ''' name and gender pass. Because a blank email skips the format test, email is optional.
    ''' </summary>
    Private Function isValidSave() As Boolean
        If ddlSalutation.SelectedValue = Nothing Then
            uMsgE("Select Salutation")
            isValidSave = False
            ddlSalutation.Focus()
            Exit Function
        ElseIf Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            uMsgE("Enter Name")
            isValidSave = False
            uTxtClear(txtName)
            txtName.Focus()
            Exit Function
        ElseIf ddlGender.Text = Nothing Then
            uMsgE("Select Gender")
            isValidSave = False
            ddlGender.Focus()
            Exit Function
        ElseIf Trim(txtEmailId.Text) <> "" Then
            If checkValidEmail(txtEmailId.Text) = False Then
                uMsgE("Invalid Email-ID")
                isValidSave = False
                txtEmailId.Focus()
                Exit Function
            End If
        End If
        isValidSave = True
    End Function

    Private Function isSerialNoExists() As Boolean
        Dim strSQL As String
        ' A blank membership number never counts as taken, and no query is run.
        If txtMembershipNo.Text <> Nothing Then
            If editMode = False Then
                strSQL = "SELECT 1 FROM Member WHERE SerialNo=@SerialNo"
            Else
                ' When editing, the member's own row is excluded, so re-saving a member with an
                ' unchanged number passes.
                strSQL = "SELECT 1 FROM Member WHERE SerialNo=@SerialNo AND MemberId<>@MemberId"
            End If
        Else
            Return False
        End If
        cmd = New SqlClient.SqlCommand(strSQL, conMember)
        cmd.Parameters.AddWithValue("@SerialNo", txtMembershipNo.Text)
        If editMode Then
            cmd.Parameters.AddWithValue("@MemberId", memberId)
        End If
        ' ExecuteScalar returns Nothing when no row matches, and that compares as not equal to 1.
        If cmd.ExecuteScalar = 1 Then
            isSerialNoExists = True
        Else
            isSerialNoExists = False
        End If
    End Function

    ''' <summary>
    ''' The photo is saved as currentId.jpg in a ContactPhotos folder under the startup path, and
    ''' the folder is created when absent. A file already on disk for that id is left as it is.
    ''' </summary>
    Private Sub saveImage(ByVal currentId As String)

        Dim fileDirectory = Application.StartupPath + "\ContactPhotos"
        If Not IO.Directory.Exists(fileDirectory) Then
            IO.Directory.CreateDirectory(fileDirectory)
        End If
        If IO.File.Exists(fileDirectory & "\" & currentId & ".jpg") = False Then
            If pbContactImg.Image IsNot Nothing Then
                ' GDI+ gets the path as given (MONO_IOMAP maps only managed file calls).
                pbContactImg.Image.Save((fileDirectory & "\" & currentId & ".jpg").Replace("\"c, IO.Path.DirectorySeparatorChar))
            Else
                If IO.File.Exists(fileDirectory & "\" & currentId & ".jpg") Then
                    IO.File.Delete(fileDirectory & "\" & currentId & ".jpg")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The three database steps share the caller's transaction in this order. The photo is written
    ''' last, reading memberId only after those steps, and is outside the transaction, so a rollback
    ''' leaves it on disk.
    ''' </summary>
    Private Sub save(ByVal sqlTran As SqlTransaction)
        saveMember(sqlTran)
        saveMobile(sqlTran)
        saveEmail(sqlTran)
        saveImage(memberId)
    End Sub

End Class
