' Handles resetting and validating the organization form. init sets the title icon and then calls
' refreshForm, which clears the member id and edit mode, rebuilds both list views, refills the
' lookup combos, clears inputs and dates, and reloads captions and the proposed membership number.
' Each validation function shows a message, moves focus to the failing control and returns False.
' contIndex and emailIndex hold the list row being edited, with -1 meaning a new row, and the
' duplicate checks skip that row.
Imports System.Data.SqlClient
Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form
    Implements IObserver

#Region "FormMethods"

    ''' <summary>
    ''' initForm runs before refreshForm, so the title icon is set before the form is reset.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        mdlForm.showTitleIcon(Me)
    End Sub

    Private Sub initCombo(Optional ByVal wMsg As String = "")
        ' The salutation list leaves out ids 1, 2 and 3, and refreshForm later selects the
        ' ORG_DEFAULT_SALUTID parameter from what remains.
        ucboFillBySort("SalutationId", "Salutation", "SalutationMaster WHERE SalutationId NOT IN (1,2,3)", ddlSalutation, conMember, True)
        ucboFillBySort("AreaId", "Area", "AreaMaster", ddlArea, conMember)
        ucboFillBySort("DistrictId", "District", "DistrictMaster", ddlDistrict, conMember)
        ucboFillBySort("DesignationId", "Designation", "DesignationMaster", ddlDesignation, conMember)
        ucboFillBySort("MemberTypeId", "MemberType", "MemberTypeMaster", ddlMemberType, conMember)
        ucboFillBySort("ReleavingReasonId", "ReleavingReason", "ReleavingReasonMaster", ddlReason, conMember)
        ucboFillBySort("Information1Id", "Information1", "Information1Master", ddlInformation1, conMember, False, False, 2)
        ucboFillBySort("Information2Id", "Information2", "Information2Master", ddlInformation2, conMember, False, False, 2)
        ucboFillBySort("Information3Id", "Information3", "Information3Master", ddlInformation3, conMember, False, False, 2)
    End Sub

    Private Sub refreshForm()
        ' A memberId of -1 marks an unsaved record; isNotOrganizationExists only uses memberId
        ' when editMode is True.
        memberId = -1
        listLoad()
        ' changeMode with False puts the form in add mode, so the duplicate-name check compares
        ' against every Member row.
        editMode = mdlForm.changeMode(Me, cnstFormCaption, False)
        initCombo()
        ' Setting both indexes to -1 means no contact or email row is being edited, so the
        ' duplicate checks compare against every row.
        contIndex = -1
        emailIndex = -1
        uTxtClear(txtMembershipNo, txtPrefix, txtSuffix, txtName, txtAddress, txtPhoneNo, txtRemarks, ContactPrefered, txtInformation5, txtInformation6, txtMale, txtFemale, txtContName, txtContAddress, txtContEmail, txtContMob, txtContPhone, txtEmailId)
        lstviewContacts.Items.Clear() : lstViewEmail.Items.Clear()
        chkEmailPref.Checked = False : chkContPrefer.Checked = False
        ' Each picker is set to today and then unchecked, so it shows today's date while holding
        ' no chosen value.
        dtpDOJ.Value = Now.Date : dtpInfo7.Value = Now.Date : dtpInfo8.Value = Now.Date : dtpInfo9.Value = Now.Date : dtpDOR.Value = Now.Date
        dtpDOJ.Checked = False : dtpInfo7.Checked = False : dtpInfo8.Checked = False : dtpInfo9.Checked = False : dtpDOR.Checked = False
        informCaption()
        ' Val reads the leading number of the parameter instead of throwing, so "5abc" gives 5.
        ddlSalutation.SelectedValue = CInt(Val(getParams("ORG_DEFAULT_SALUTID", conMember))) '-- set Default Salutation (Integer, the keys' type, which Mono's SelectedValue needs)
    End Sub

    Private Sub informCaption()
        ' The registry values go into shared globals, so the captions and show flags can be read
        ' outside this form as well.
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        gInfo1Caption = getRegistry("INFORMATION1CAPTION")
        gInfo2Caption = getRegistry("INFORMATION2CAPTION")
        gInfo3Caption = getRegistry("INFORMATION3CAPTION")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        gInfo7Caption = getRegistry("INFORMATION7CAPTION")
        gInfo8Caption = getRegistry("INFORMATION8CAPTION")
        gInfo9Caption = getRegistry("INFORMATION9CAPTION")
        ' A blank registry caption falls back to a generic label, so an empty INFORMATION4CAPTION
        ' shows "Information4".
        If gInfo1Caption = vbNullString Then gInfo1Caption = "Information1"
        If gInfo2Caption = vbNullString Then gInfo2Caption = "Information2"
        If gInfo3Caption = vbNullString Then gInfo3Caption = "Information3"
        If gInfo4Caption = vbNullString Then gInfo4Caption = "Information4"
        If gInfo5Caption = vbNullString Then gInfo5Caption = "Information5"
        If gInfo6Caption = vbNullString Then gInfo6Caption = "Information6"
        If gInfo7Caption = vbNullString Then gInfo7Caption = "Information7"
        If gInfo8Caption = vbNullString Then gInfo8Caption = "Information8"
        If gInfo9Caption = vbNullString Then gInfo9Caption = "Information9"

        lblInformation1.Text = gInfo1Caption
        lblInformation2.Text = gInfo2Caption
        lblInformation3.Text = gInfo3Caption
        lblInformation4.Text = gInfo4Caption
        lblInformation5.Text = gInfo5Caption
        lblInformation6.Text = gInfo6Caption
        lblInformation7.Text = gInfo7Caption
        lblInformation8.Text = gInfo8Caption
        lblInformation9.Text = gInfo9Caption

        serialPrefix = getParams("MEMBERSHIP_PREFIX", conMember)
        serialSuffix = getParams("MEMBERSHIP_SUFFIX", conMember)
        membershipSerialNo = getParams("MEMBERSHIP_SERIALNO", conMember)
        ' A serial number is only fetched when MEMBERSHIP_SERIALNO is configured; otherwise the
        ' serial part is blank and the membership number is just prefix and suffix.
        If membershipSerialNo <> vbNullString Then
            getSerialNo()
        Else
            serialNo = vbNullString
        End If
        txtPrefix.Text = serialPrefix
        txtSuffix.Text = serialSuffix
        txtMembershipNo.Text = serialNo
        ' The full number joins the three parts in order, so prefix "M/", serial "0012" and suffix
        ' "/A" give "M/0012/A".
        membershipNo = serialPrefix & serialNo & serialSuffix
    End Sub

    ''' <summary>
    ''' Calls the database scalar function with the configured serial value and stores the first
    ''' cell of the result in serialNo. The optional transaction lets a save in progress get the
    ''' number inside its own transaction. If no row comes back, serialNo keeps its previous value.
    ''' It also overwrites the shared cmd and dt fields.
    ''' </summary>
    Private Function getSerialNo(Optional ByVal sqlTran = Nothing)
        Dim dataAdapter As New SqlDataAdapter
        Dim strSql As String
        strSql = "SELECT dbo.FN_Mmgt_GETPIECECODE (" & membershipSerialNo & ")"
        cmd = New SqlCommand(strSql, conMember)
        ' SqlCommand rejects running on a connection with an open transaction unless that
        ' transaction is attached, so the caller's transaction must be passed in.
        If Not sqlTran Is Nothing Then cmd.Transaction = sqlTran
        dataAdapter = New SqlDataAdapter(cmd)
        dt = New DataTable : dataAdapter.Fill(dt)
        ' The function's result column has no name, so the DataTable labels it "Column1".
        If dt.Rows.Count > 0 Then serialNo = dt.Rows(0).Item("Column1").ToString
    End Function

#Region "ListView"
    ''' <summary>
    ''' Columns with zero width are hidden but still hold values. The column order fixes the subitem
    ''' indexes the checks read: contact name is subitem 4 and email is subitem 2. Each list has one
    ''' visible and one hidden "Preffered" column.
    ''' </summary>
    Private Sub listLoad()
        lstviewContacts.Columns.Clear()
        lstviewContacts.CheckBoxes = False
        lstviewContacts.Columns.Add("Select", 0)
        lstviewContacts.Columns.Add("SlNo", 40)
        lstviewContacts.Columns.Add("DesignationId", 0)
        lstviewContacts.Columns.Add("Designation", 120)
        lstviewContacts.Columns.Add("Name", 170)
        lstviewContacts.Columns.Add("Address", 0)
        lstviewContacts.Columns.Add("Phone", 0)
        lstviewContacts.Columns.Add("Mobile", 130)
        lstviewContacts.Columns.Add("Email", 0)
        lstviewContacts.Columns.Add("Preffered", 95)
        lstviewContacts.Columns.Add("Preffered", 0)
        lstviewContacts.MultiSelect = False
        lstviewContacts.FullRowSelect = True
        lstviewContacts.View = View.Details
        lstviewContacts.HeaderStyle = ColumnHeaderStyle.None

        '---------- lstViewEmail
        lstViewEmail.Columns.Clear()
        lstViewEmail.CheckBoxes = False
        lstViewEmail.Columns.Add("Select", 0)
        lstViewEmail.Columns.Add("SlNo", 18)
        lstViewEmail.Columns.Add("Email", 140)
        lstViewEmail.Columns.Add("Preffered", 90)
        lstViewEmail.Columns.Add("Preffered", 0)
        lstViewEmail.MultiSelect = False
        lstViewEmail.FullRowSelect = True
        lstViewEmail.View = View.Details
        lstViewEmail.HeaderStyle = ColumnHeaderStyle.None
    End Sub

#End Region

#End Region

    '---------------------- validation OrganizationMails
    Private Function isvalidEmailId() As Boolean
        ' A blank or whitespace-only entry is cleared and refocused, so the user starts from an
        ' empty box.
        If Trim(String.IsNullOrWhiteSpace(txtEmailId.Text)) Then
            uMsgE("Enter Email-ID")
            isvalidEmailId = False
            txtEmailId.Clear()
            txtEmailId.Focus()
        Else
            isvalidEmailId = True
        End If
    End Function


    '-------------------------- contact----------------------

    Private Function isValidContact() As Boolean
        ' Checks run in order (designation, then name, then email) and the first failure wins. A
        ' blank contact email is accepted, and only a non-blank one must pass checkValidEmail.
        If Trim(String.IsNullOrEmpty(ddlDesignation.Text)) Then
            uMsgE("Select Designation")
            isValidContact = False
            ddlDesignation.Focus()

        ElseIf Trim(String.IsNullOrWhiteSpace(txtContName.Text)) Then
            uMsgE("Enter Name")
            isValidContact = False
            txtContName.Focus()

        ElseIf Trim(txtContEmail.Text) <> vbNullString Then
            If Not checkValidEmail(txtContEmail.Text) Then
                uMsgE("Invalid Email-ID")
                isValidContact = False
                txtContEmail.Focus()
            Else
                isValidContact = True
            End If
        Else
            isValidContact = True
        End If
    End Function

    '------- Email
    Private Function isEmailExists() As Boolean

        ' Compares the exact, case-sensitive text against each email row except the one at
        ' emailIndex. On a duplicate it clears the input and resets emailIndex to -1, which ends
        ' any edit in progress. Unlike the isNot... checks, it returns True when a duplicate is
        ' found.
        Dim wDuplicate As Boolean
        For wICtr = 0 To lstViewEmail.Items.Count - 1
            If wICtr <> emailIndex Then
                If lstViewEmail.Items(wICtr).SubItems(2).Text = txtEmailId.Text Then
                    uMsgE("Email-ID already added")
                    txtEmailId.Clear()
                    emailIndex = -1
                    wDuplicate = True
                    Exit For
                End If
            End If
        Next
        isEmailExists = wDuplicate
    End Function


    '------------------Save Validation---------------------------------

    Private Function isValidSave() As Boolean
        ' Save checks run in order (salutation, name, email, contact email), and only the first
        ' failure is reported and focused.
        If ddlSalutation.SelectedValue = Nothing Then
            uMsgE("Select Salutation")
            isValidSave = False
            ddlSalutation.Focus()
        ElseIf Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            uMsgE("Enter Name")
            isValidSave = False
            uTxtClear(txtName)
            txtName.Focus()
        ElseIf Trim(txtEmailId.Text) <> vbNullString AndAlso Not checkValidEmail(txtEmailId.Text) Then
            uMsgE("Invalid Email-ID")
            isValidSave = False
            txtEmailId.Focus()
        ElseIf Trim(txtContEmail.Text) <> vbNullString Then
            If Not checkValidEmail(txtContEmail.Text) Then
                uMsgE("Invalid Contact Email-ID")
                isValidSave = False
                txtContEmail.Focus()
            Else
                isValidSave = True
            End If
        Else
            isValidSave = True
        End If
    End Function

    Private Function isNotOrganizationExists() As Boolean
        Dim wSql As String
        ' In edit mode the record's own row is excluded, so saving without renaming is not
        ' reported as a duplicate.
        If editMode Then
            wSql = "SELECT 1 FROM Member WHERE MemberId <>" & memberId & " AND MemberName=" & strSQL(txtName.Text)
        Else
            wSql = "SELECT 1 FROM Member WHERE MemberName=" & strSQL(txtName.Text)
        End If
        cmd = New SqlCommand(wSql, conMember)
        ' ExecuteScalar returns 1 when a matching row exists and Nothing when none does. Nothing
        ' makes the comparison False, so the name counts as free and the function returns True.
        If cmd.ExecuteScalar = 1 Then
            isNotOrganizationExists = False
            uMsgExists(txtName.Text)
            txtName.Focus()
        Else
            isNotOrganizationExists = True
        End If
    End Function


    Private Function isNotContactsExists() As Boolean
        Dim wDuplicate As Boolean = False
        ' Names are upper-cased and trimmed before comparing, so "acme " matches "ACME".
        Dim wConName = Trim(UCase(txtContName.Text))
        If lstviewContacts.Items.Count > 0 Then
            ' The loop has no early exit, so every matching row is checked and each match shows
            ' its own message. An empty list skips the loop and returns True.
            For wICtr = lstviewContacts.Items.Count - 1 To 0 Step -1
                If contIndex = -1 Then
                    If wConName = Trim(UCase(lstviewContacts.Items(wICtr).SubItems(4).Text)) Then
                        uMsgExists(Trim(txtContName.Text))
                        wDuplicate = True
                    End If
                Else
                    ' When a contact is being edited, its own row at contIndex is skipped so
                    ' keeping its name is not a duplicate.
                    If wICtr <> contIndex Then
                        If wConName = Trim(UCase(lstviewContacts.Items(wICtr).SubItems(4).Text)) Then
                            uMsgExists(Trim(txtContName.Text))
                            wDuplicate = True
                        End If
                    End If
                End If

            Next
        End If
        If wDuplicate Then
            isNotContactsExists = False
        Else
            isNotContactsExists = True
        End If
    End Function
End Class
