' Saves organization-type member records, deletes them, and opens a picker over them. save must
' run inside a caller-supplied SQL transaction, and it calls saveMember first because saveMember
' sets memberId, which saveContact and saveEmail then write into every child row. On an edit,
' saveMember deletes the existing contact and email rows, so the two child savers rewrite them in
' full from the list views or from the single entry fields. The shared form state editMode and
' memberId decides between insert and update for saving, deleting and the duplicate-serial check.
' selectMember limits the picker to rows carrying the same type letter 'O' that saveMember stores.
Imports System.Data.SqlClient

Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form
    Implements IObserver

#Region "Variables"

#End Region
#Region "Validation"

    ''' <summary>
    ''' Reports whether another Member row already uses the typed serial number, so a save can
    ''' refuse a duplicate.
    ''' </summary>
    Private Function isSerialNoExists() As Boolean
        Dim strSQL As String

        ' In VB an empty string compares equal to Nothing, so a blank serial box returns False
        ' without querying the database.
        If txtMembershipNo.Text <> Nothing Then

            If editMode = False Then
                strSQL = "SELECT 1 FROM Member WHERE SerialNo=@SerialNo"
            Else
                ' When editing, the member's own row is excluded; otherwise re-saving an unchanged
                ' serial would be reported as its own duplicate.
                strSQL = "SELECT 1 FROM Member WHERE SerialNo=@SerialNo AND MemberId<>" & memberId
            End If
        Else
            Return False
        End If

        ' Uses the form-level cmd and conMember, so the connection must already be open when this
        ' runs.
        cmd = New SqlCommand(strSQL, conMember)
        cmd.Parameters.AddWithValue("@SerialNo", txtMembershipNo.Text)
        ' A match yields the constant 1. No match yields no scalar (Nothing), which does not equal
        ' 1, so the function returns False.
        If cmd.ExecuteScalar = 1 Then
            isSerialNoExists = True
        Else
            isSerialNoExists = False
        End If

    End Function

#End Region
#Region "Save"

    ''' <summary>
    ''' saveMember must come first: it assigns memberId on insert and clears old child rows on edit,
    ''' and the contact and email rows depend on both.
    ''' </summary>
    Private Sub save(ByVal sqlTran As System.Data.SqlClient.SqlTransaction)
        saveMember(sqlTran)
        saveContact(sqlTran)
        saveEmail(sqlTran)
    End Sub

    ''' <summary>
    ''' Collects column-name/value pairs in a hashtable for saveRecords, mapping each blank text
    ''' box, empty list selection or unchecked date picker to DBNull.
    ''' </summary>
    Private Sub saveMember(ByVal sqlTran As System.Data.SqlClient.SqlTransaction)
        Dim hstTable As New Collections.Hashtable

        serialPrefix = txtPrefix.Text
        serialNo = txtMembershipNo.Text
        serialSuffix = txtSuffix.Text
        ' The full number is the three parts joined, e.g. prefix "A", serial "101" and blank
        ' suffix give "A101"; the parts are also stored separately.
        membershipNo = serialPrefix & serialNo & serialSuffix

        ' Only when all three parts are blank or whitespace does MembershipNo become DBNull.
        If Trim(String.IsNullOrWhiteSpace(membershipNo)) Then
            hstTable.Add("MembershipNo", DBNull.Value)
        Else
            hstTable.Add("MembershipNo", strSQL(membershipNo))
        End If

        ' A blank prefix equals Nothing under VB string comparison, so it is stored as DBNull
        ' rather than an empty string.
        If serialPrefix <> Nothing Then
            hstTable.Add("SerialPrefix", strSQL(serialPrefix))
        Else
            hstTable.Add("SerialPrefix", DBNull.Value)
        End If

        ' The serial goes through strCSV like the id columns, while prefix and suffix go through
        ' strSQL like other text.
        If serialNo <> Nothing Then
            hstTable.Add("SerialNo", strCSV(serialNo))
        Else
            hstTable.Add("SerialNo", DBNull.Value)
        End If

        If serialSuffix <> Nothing Then
            hstTable.Add("SerialSuffix", strSQL(serialSuffix))
        Else
            hstTable.Add("SerialSuffix", DBNull.Value)
        End If

        ' Unlike the other lists, salutation has no Nothing check, so its selected value is always
        ' passed to strCSV.
        hstTable.Add("SalutationId", strCSV(ddlSalutation.SelectedValue))

        hstTable.Add("MemberName", strSQL(txtName.Text))

        If Trim(String.IsNullOrWhiteSpace(txtAddress.Text)) Then
            hstTable.Add("PermanentAdress", DBNull.Value)
        Else
            hstTable.Add("PermanentAdress", strSQL(txtAddress.Text))
        End If

        ' A list with no selection has SelectedValue Nothing, which becomes DBNull; the same
        ' pattern repeats for each optional list below.
        If ddlArea.SelectedValue <> Nothing Then
            hstTable.Add("AreaId", strCSV(ddlArea.SelectedValue))
        Else
            hstTable.Add("AreaId", DBNull.Value)
        End If

        If ddlDistrict.SelectedValue <> Nothing Then
            hstTable.Add("DistrictId", strCSV(ddlDistrict.SelectedValue))
        Else
            hstTable.Add("DistrictId", DBNull.Value)
        End If

        If Trim(String.IsNullOrWhiteSpace(txtPhoneNo.Text)) Then
            hstTable.Add("ResPhone", DBNull.Value)
        Else
            hstTable.Add("ResPhone", strSQL(txtPhoneNo.Text))
        End If

        If ddlDesignation.SelectedValue <> Nothing Then
            hstTable.Add("DesignationId", strCSV(ddlDesignation.SelectedValue))
        Else
            hstTable.Add("DesignationId", DBNull.Value)
        End If

        If ddlMemberType.SelectedValue <> Nothing Then
            hstTable.Add("MemberTypeId", strCSV(ddlMemberType.SelectedValue))
        Else
            hstTable.Add("MemberTypeId", DBNull.Value)
        End If

        ' An unchecked date picker means "no date", so its Value is ignored and DBNull is stored.
        If dtpDOJ.Checked = False Then
            hstTable.Add("DOJ", DBNull.Value)
        Else
            hstTable.Add("DOJ", sqlDate(dtpDOJ.Value, True))
        End If

        ' Male and female strength are stored as the typed text through strSQL, with no numeric
        ' check here.
        If Trim(String.IsNullOrWhiteSpace(txtMale.Text)) Then
            hstTable.Add("StrengthMale", DBNull.Value)
        Else
            hstTable.Add("StrengthMale", strSQL(txtMale.Text))
        End If

        If Trim(String.IsNullOrWhiteSpace(txtFemale.Text)) Then
            hstTable.Add("StrengthFemale", DBNull.Value)
        Else
            hstTable.Add("StrengthFemale", strSQL(txtFemale.Text))
        End If

        If ddlInformation1.SelectedValue <> Nothing Then
            hstTable.Add("Information1Id", strCSV(ddlInformation1.SelectedValue))
        Else
            hstTable.Add("Information1Id", DBNull.Value)
        End If

        If ddlInformation2.SelectedValue <> Nothing Then
            hstTable.Add("Information2Id", strCSV(ddlInformation2.SelectedValue))
        Else
            hstTable.Add("Information2Id", DBNull.Value)
        End If
        If ddlInformation3.SelectedValue <> Nothing Then
            hstTable.Add("Information3Id", strCSV(ddlInformation3.SelectedValue))
        Else
            hstTable.Add("Information3Id", DBNull.Value)
        End If
        ' Information4 is filled from the ContactPrefered control.
        If Trim(String.IsNullOrWhiteSpace(ContactPrefered.Text)) Then
            hstTable.Add("Information4", DBNull.Value)
        Else
            hstTable.Add("Information4", strSQL(ContactPrefered.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtInformation5.Text)) Then
            hstTable.Add("Information5", DBNull.Value)
        Else
            hstTable.Add("Information5", strSQL(txtInformation5.Text))
        End If
        If Trim(String.IsNullOrWhiteSpace(txtInformation6.Text)) Then
            hstTable.Add("Information6", DBNull.Value)
        Else
            hstTable.Add("Information6", strSQL(txtInformation6.Text))
        End If
        If dtpInfo7.Checked = False Then
            hstTable.Add("Information7", DBNull.Value)
        Else
            hstTable.Add("Information7", sqlDate(dtpInfo7.Value, True))
        End If

        If dtpInfo8.Checked = False Then
            hstTable.Add("Information8", DBNull.Value)
        Else
            hstTable.Add("Information8", sqlDate(dtpInfo8.Value, True))
        End If

        If dtpInfo9.Checked = False Then
            hstTable.Add("Information9", DBNull.Value)
        Else
            hstTable.Add("Information9", sqlDate(dtpInfo9.Value, True))
        End If

        If dtpDOR.Checked = False Then
            hstTable.Add("DOR", DBNull.Value)
        Else
            hstTable.Add("DOR", sqlDate(dtpDOR.Value, True))
        End If
        If ddlReason.SelectedValue <> Nothing Then
            hstTable.Add("ReleavingReasonId", strCSV(ddlReason.SelectedValue))
        Else
            hstTable.Add("ReleavingReasonId", DBNull.Value)
        End If
        If Trim(String.IsNullOrWhiteSpace(txtRemarks.Text)) Then
            hstTable.Add("Remarks", DBNull.Value)
        Else
            hstTable.Add("Remarks", strSQL(txtRemarks.Text))
        End If
        ' Marks the row as an organization; selectMember filters on this same 'O'.
        hstTable.Add("TypeOfMember", strSQL("O"))

        If editMode = True Then
            ' An update keyed on memberId. The insert-only MemberId and FeesCategoryId keys are
            ' not in the table here, so an edit never changes them.
            saveRecords("Member", hstTable, "MemberId=" & memberId, conMember, sqlTran)
            ' All contacts and emails for the member are removed so saveContact and saveEmail can
            ' re-insert the current set; this keeps them inside the same transaction.
            deleteRecords("MemberContacts", "MemberId=" & memberId, conMember, sqlTran)
            deleteRecords("MemberEmail", "MemberId=" & memberId, conMember, sqlTran)
        Else
            ' The new id is taken within the transaction and stored in memberId for the child
            ' savers; new members start with FeesCategoryId 1.
            memberId = getNewId("MemberId", "Member", conMember, sqlTran)
            hstTable.Add("MemberId", memberId)
            hstTable.Add("FeesCategoryId", 1L)
            saveRecords("Member", hstTable, "", conMember, sqlTran)
        End If

        ' The prefix, serial and suffix of a new member are stored as parameters (not on an
        ' edit, so the next proposal follows the last new number); a blank part is stored as Nothing.
        If editMode = False Then
        If serialPrefix <> Nothing Then
            setParams("MEMBERSHIP_PREFIX", serialPrefix, conMember, sqlTran)

        Else
            setParams("MEMBERSHIP_PREFIX", Nothing, conMember, sqlTran)

        End If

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
    ''' Writes the member's contact rows: one per list-view row, or, if the list is empty, at most
    ''' one row from the entry fields.
    ''' </summary>
    Private Sub saveContact(ByVal sqlTran As System.Data.SqlClient.SqlTransaction)
        Dim hstTable As New Collections.Hashtable

        If lstviewContacts.Items.Count > 0 Then
            Dim i As Int32
            ' Walks the rows from last to first. SlNo comes from sub-item 1 rather than the loop
            ' index, so the stored order numbers match the list view.
            For i = lstviewContacts.Items.Count - 1 To 0 Step -1

                hstTable = New Collections.Hashtable()
                hstTable.Add("MemberId", memberId)
                ' Sub-items 1, 2 and 4 to 9 map to columns. Sub-item 3 is not stored, and sub-item
                ' 2 must hold the designation id.
                hstTable.Add("SlNo", strCSV(lstviewContacts.Items.Item(i).SubItems(1).Text))
                hstTable.Add("DesignationId", strCSV(lstviewContacts.Items.Item(i).SubItems(2).Text))
                hstTable.Add("Name", strSQL(lstviewContacts.Items.Item(i).SubItems(4).Text))
                hstTable.Add("Address", strSQL(lstviewContacts.Items.Item(i).SubItems(5).Text))
                hstTable.Add("Phone", strSQL(lstviewContacts.Items.Item(i).SubItems(6).Text))
                hstTable.Add("MobNo", strSQL(lstviewContacts.Items.Item(i).SubItems(7).Text))
                hstTable.Add("Email", strSQL(lstviewContacts.Items.Item(i).SubItems(8).Text))
                ' Only the exact text "Prefered" in sub-item 9 stores Y; any other text stores N.
                hstTable.Add("PreferedContact", IIf(lstviewContacts.Items.Item(i).SubItems(9).Text = "Prefered", strSQL("Y"), strSQL("N")))
                saveRecords("MemberContacts", hstTable, "", conMember, sqlTran)

            Next
        Else
            ' Used only when the list is empty. Both designation text and contact name must be
            ' non-blank, and the single row gets SlNo 1.
            If Trim(ddlDesignation.Text) <> "" And Trim(txtContName.Text) <> "" Then
                hstTable = New Collections.Hashtable()
                hstTable.Add("MemberId", memberId)
                hstTable.Add("SlNo", 1)
                hstTable.Add("DesignationId", strCSV(ddlDesignation.SelectedValue))
                hstTable.Add("Name", strSQL(txtContName.Text))
                hstTable.Add("Address", strSQL(txtContAddress.Text))
                hstTable.Add("Phone", strSQL(txtContPhone.Text))
                hstTable.Add("MobNo", strSQL(txtContMob.Text))
                hstTable.Add("Email", strSQL(txtContEmail.Text))
                hstTable.Add("PreferedContact", IIf(chkContPrefer.Checked = True, strSQL("Y"), strSQL("N")))
                saveRecords("MemberContacts", hstTable, "", conMember, sqlTran)

            End If
        End If


    End Sub

    ''' <summary>
    ''' Writes the member's email rows, following the same pattern as saveContact: list-view rows if
    ''' any, else the single entry box.
    ''' </summary>
    Private Sub saveEmail(ByVal sqlTran As System.Data.SqlClient.SqlTransaction)
        Dim hstTable As New Collections.Hashtable

        If lstViewEmail.Items.Count > 0 Then
            Dim i As Int32
            For i = lstViewEmail.Items.Count - 1 To 0 Step -1

                hstTable = New Collections.Hashtable()
                hstTable.Add("MemberId", memberId)
                ' SlNo is read from sub-item 1 and the address from sub-item 2. PrefredId is Y
                ' only when sub-item 3 reads exactly "Prefered".
                hstTable.Add("SlNo", strCSV(lstViewEmail.Items.Item(i).SubItems(1).Text))
                hstTable.Add("EmailId", strSQL(lstViewEmail.Items.Item(i).SubItems(2).Text))
                hstTable.Add("PrefredId", IIf(lstViewEmail.Items.Item(i).SubItems(3).Text = "Prefered", strSQL("Y"), strSQL("N")))
                saveRecords("MemberEmail", hstTable, "", conMember, sqlTran)

            Next
        Else
            ' A blank or whitespace email box writes nothing, so a member may end with no email
            ' rows.
            If Trim(txtEmailId.Text) <> "" Then
                hstTable = New Collections.Hashtable()
                hstTable.Add("MemberId", memberId)
                hstTable.Add("SlNo", 1)
                hstTable.Add("EmailId", strSQL(txtEmailId.Text))
                hstTable.Add("PrefredId", IIf(chkEmailPref.Checked = True, strSQL("Y"), strSQL("N")))
                saveRecords("MemberEmail", hstTable, "", conMember, sqlTran)

            End If

        End If

    End Sub

#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletion needs a loaded record; in new mode there is no memberId to delete, so the user is
    ''' warned and sent back to the name box.
    ''' </summary>
    Private Function isValidDelete() As Boolean
        If editMode = False Then
            uMsgD("in 'New' Mode")
            isValidDelete = False
            txtName.Focus()
        Else
            isValidDelete = True
        End If
    End Function

    ''' <summary>
    ''' Child rows are deleted before the Member row so no contact or email rows are left pointing
    ''' at a deleted member; all three deletes share the caller's transaction.
    ''' </summary>
    Private Sub deleteMemberDetails(ByVal sqlTran As System.Data.SqlClient.SqlTransaction)
        deleteRecords("MemberContacts", "MemberId=" & memberId, conMember, sqlTran)
        deleteRecords("MemberEmail", "MemberId=" & memberId, conMember, sqlTran)
        deleteRecords("Member", "MemberId=" & memberId, conMember, sqlTran)
    End Sub

#End Region
#Region "Show"
    ''' <summary>
    ''' Configures the shared frmSelect picker over Member and shows it modally. Columns are always
    ''' id, name and membership number, plus whichever of Information4 to Information6 are enabled.
    ''' </summary>
    Private Sub selectMember()
        With frmSelect
            ' The branches cover all eight on/off combinations of the three flags, and some
            ' combinations appear twice. Shown info columns are packed left, so captions 3 to 5
            ' fill in order and currCols is 2 plus the number shown.
            If gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = True Then
                ' "''" is an SQL empty-string literal that fills each unused column slot, so
                ' LoadSelectDet always receives eleven column expressions.
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = gInfo6Caption
                ' Name gets width 3 and number gets 2. The info columns get 1 each when all three
                ' show, and 2 each otherwise; zero widths hide the filler slots.
                .currColWidth(3, 2, 1, 1, 1, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currColWidth(3, 2, 0, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 2
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currColWidth(3, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currColWidth(3, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(3, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currColWidth(3, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currColWidth(3, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(3, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo6Caption
                .currColWidth(3, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(3, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(3, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            End If


            .currTable = " Member"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            ' The dialog opens at a fixed offset from this form's top-left corner, so it follows
            ' the form when the form is moved.
            .currLeft = Me.Location.X + 80
            .currTop = Me.Location.Y + 185
            .currConn = mdlConnection.conMember
            ' Restricts the list to organization members, the same 'O' that saveMember writes to
            ' TypeOfMember.
            .currWhere = "1=1 AND TypeOfMember = 'O'"
            ' Sets the picker's height and width; the result is handled after ShowDialog returns,
            ' elsewhere.
            .currFormHW(400, 800)
            .ShowDialog()
        End With
    End Sub
#End Region

End Class
