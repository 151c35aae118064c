' Loads one stored member into this form so it can be edited. getMemberDetails resets the form and
' reads the member's row by id. It copies each column into its text box, drop-down or date picker,
' then reads the member's mobile numbers and email addresses into two list views, and ends by
' calling loadImage. All three queries run as parameterized commands on conMember and reuse the
' shared cmd and dt fields, so dt ends up holding the email rows. Edit mode and memberId change
' only when the member row exists, but the phone, email and image steps run either way with the
' same id.
Imports System.Data.SqlClient


Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver



    ''' <summary>
    ''' refreshForm runs before any query, so the values set below are not undone by it. Columns
    ''' that are NULL and are not cleared explicitly keep whatever refreshForm left in their
    ''' controls.
    ''' </summary>
    Public Sub getMemberDetails(ByVal currentId As Long)
        refreshForm()
        Dim da As New SqlDataAdapter
        ' Each date comes back as text in style 106 ("dd mon yyyy", which fits VARCHAR(11)) with
        ' its spaces turned into slashes, e.g. 05 Mar 1980 becomes "05/Mar/1980". The pickers
        ' below take these strings, so the text must parse under the current culture. Age is the
        ' DATEDIFF(yy) count of calendar-year boundaries, less one while this year's birthday is
        ' still to come: DOB 31 Dec 1990 on 1 Jan 2000 gives 9.
        Dim sql As String = " SELECT MemberId,MembershipNo,SerialPrefix,SerialNo,SerialSuffix,SalutationId ,MemberName,PermanentAdress,PresentAddress, AreaId,DistrictId,ResPhone,REPLACE(CONVERT(VARCHAR(11),DOB,106),' ','/')as DOB,CASE Gender WHEN 'M' THEN 'Male' ELSE 'Female' END AS Gender, BloodGroupId,ReligionId,CasteId ,MaritalStatusId,OfficeAddress,OfficePhone,DesignationId,MemberTypeId,REPLACE(CONVERT(VARCHAR(11),DOJ,106),' ','/')as DOJ, ResponsibilityId,FeesCategoryId,Information1Id,Information2Id,Information3Id,Information4,Information5,Information6, REPLACE(CONVERT(VARCHAR(11),Information7,106),' ','/')as Information7,REPLACE(CONVERT(VARCHAR(11),Information8,106),' ','/')as Information8, REPLACE(CONVERT(VARCHAR(11),Information9,106),' ','/')as Information9,REPLACE(CONVERT(VARCHAR(11),DOR,106),' ','/')as DOR, ReleavingReasonId,Remarks,QualificationId,UID,PanCardNo,CASE DATEDIFF(yy,DOB ,GETDATE())  WHEN 0 THEN NULL ELSE DATEDIFF(yy,DOB,GETDATE()) - CASE WHEN DATEADD(yy,DATEDIFF(yy,DOB,GETDATE()),DOB) > GETDATE() THEN 1 ELSE 0 END END AS Age,  OccupationId,FatherName,SpouseName,NomineeName,REPLACE(CONVERT(VARCHAR(11),NomineeDOB,106),' ','/')as NomineeDOB,NomRelationshipId, NomineeAddress,NomineePhone FROM Member WHERE MemberId=@MemberId"
        cmd = New SqlCommand(sql, conMember)
        ' currentId is a Long, so AddWithValue sends it as a bigint parameter; the same parameter
        ' name and value are used again for the phone and email queries.
        cmd.Parameters.AddWithValue("@MemberId", currentId)
        da = New SqlDataAdapter(cmd)
        dt = New DataTable()
        ' If conMember is closed, SqlDataAdapter.Fill opens it for the call and closes it again;
        ' an open connection is left open.
        da.Fill(dt)
        ' Only row 0 is read, since MemberId is matched for equality. With no row, the form fields
        ' stay as reset, but the phone, email and image steps still run.
        If dt.Rows.Count > 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)
            If Not IsDBNull(dt.Rows(0)("SerialPrefix")) Then
                txtPrefix.Text = dt.Rows(0)("SerialPrefix").ToString
            Else
                txtPrefix.Text = Nothing
            End If
            If Not IsDBNull(dt.Rows(0)("SerialNo")) Then
                txtMembershipNo.Text = dt.Rows(0)("SerialNo")
            Else
                txtMembershipNo.Text = Nothing
            End If
            If Not IsDBNull(dt.Rows(0)("SerialSuffix")) Then
                txtSuffix.Text = dt.Rows(0)("SerialSuffix").ToString
            Else
                txtSuffix.Text = Nothing
            End If
            If Not IsDBNull(dt.Rows(0)("SerialPrefix")) Then
                serialPrefix = dt.Rows(0)("SerialPrefix").ToString
            Else
                serialPrefix = Nothing
            End If
            If Not IsDBNull(dt.Rows(0)("SerialNo")) Then
                serialNo = dt.Rows(0)("SerialNo")
            Else
                serialNo = Nothing
            End If
            If Not IsDBNull(dt.Rows(0)("SerialSuffix")) Then
                serialSuffix = dt.Rows(0)("SerialSuffix").ToString
            Else
                serialSuffix = Nothing
            End If
            If Not IsDBNull(dt.Rows(0)("SalutationId")) Then
                ddlSalutation.SelectedValue = dt.Rows(0)("SalutationId")
            End If

            ' MemberName has no NULL check; DBNull.ToString returns an empty string, so a NULL
            ' name leaves the box blank rather than throwing.
            txtName.Text = dt.Rows(0)("MemberName").ToString
            If Not IsDBNull(dt.Rows(0)("PermanentAdress")) Then
                txtPermanentAddress.Text = dt.Rows(0)("PermanentAdress").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("PresentAddress")) Then
                txtPresentAddress.Text = dt.Rows(0)("PresentAddress").ToString
            End If

            If Not IsDBNull(dt.Rows(0)("ResPhone")) Then
                txtPhoneNo.Text = dt.Rows(0)("ResPhone").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("AreaId")) Then
                ddlArea.SelectedValue = dt.Rows(0)("AreaId")
            End If
            If Not IsDBNull(dt.Rows(0)("DistrictId")) Then
                ddlDistrict.SelectedValue = dt.Rows(0)("DistrictId")

            End If
            If Not IsDBNull(dt.Rows(0)("DOB")) Then
                ' The value is the slash-joined text from the query, converted to a Date by late
                ' binding. Checked marks the picker as holding a real date; when the column is
                ' NULL only Checked is cleared and Value keeps its previous date.
                dtpDOB.Value = dt.Rows(0)("DOB")
                dtpDOB.Checked = True
            Else
                dtpDOB.Checked = False
            End If


            ' Age stays 0 when the column is NULL, and the query already returns NULL when DOB is
            ' NULL or when DATEDIFF gives 0 years. For example, a DOB of NULL, or a member born
            ' this year, gives 0 here, so the box is blanked. A negative result, possible only for
            ' a future DOB, also blanks it.
            Dim Age As Long
            If Not IsDBNull(dt.Rows(0)("Age")) Then
                Age = dt.Rows(0)("Age")
            End If


            If Age > 0 Then

                If Not IsDBNull(dt.Rows(0)("Age")) Then
                    txtAge.Text = dt.Rows(0)("Age")
                End If
            Else
                txtAge.Text = ""
            End If


            ' The query's CASE turns every Gender other than 'M', NULL included, into 'Female', so
            ' this column is never NULL. The combo is matched by its Text, not by SelectedValue.
            If Not IsDBNull(dt.Rows(0)("Gender")) Then
                ddlGender.Text = dt.Rows(0)("Gender").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("BloodGroupId")) Then
                ddlBloodGroup.SelectedValue = dt.Rows(0)("BloodGroupId")
            End If
            If Not IsDBNull(dt.Rows(0)("MaritalStatusId")) Then
                ddlMartialStatus.SelectedValue = dt.Rows(0)("MaritalStatusId")
            End If
            If Not IsDBNull(dt.Rows(0)("ReligionId")) Then
                ddlReligion.SelectedValue = dt.Rows(0)("ReligionId")
            End If
            If Not IsDBNull(dt.Rows(0)("CasteId")) Then
                ddlCaste.SelectedValue = dt.Rows(0)("CasteId")
            End If
            If Not IsDBNull(dt.Rows(0)("UID")) Then
                txtAdharCardNo.Text = dt.Rows(0)("UID").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("PanCardNo")) Then
                txtPanCardNo.Text = dt.Rows(0)("PanCardNo").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("DesignationId")) Then
                ddlDesignation.SelectedValue = dt.Rows(0)("DesignationId")
            End If
            If Not IsDBNull(dt.Rows(0)("OfficeAddress")) Then
                txtOfficeAddress.Text = dt.Rows(0)("OfficeAddress").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("OfficePhone")) Then
                txtOfficePhoneNo.Text = dt.Rows(0)("OfficePhone").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("MemberTypeId")) Then
                ddlMemberType.SelectedValue = dt.Rows(0)("MemberTypeId")
            End If
            If Not IsDBNull(dt.Rows(0)("ResponsibilityId")) Then
                ddlResponsibility.SelectedValue = dt.Rows(0)("ResponsibilityId")

            End If


            If Not IsDBNull(dt.Rows(0)("QualificationId")) Then
                ddlQualification.SelectedValue = dt.Rows(0)("QualificationId")
            End If


            If Not IsDBNull(dt.Rows(0)("Information1Id")) Then
                ddlInformation1.SelectedValue = dt.Rows(0)("Information1Id")
            End If
            If Not IsDBNull(dt.Rows(0)("Information2Id")) Then
                ddlInformation2.SelectedValue = dt.Rows(0)("Information2Id")
            End If
            If Not IsDBNull(dt.Rows(0)("Information3Id")) Then
                ddlInformation3.SelectedValue = dt.Rows(0)("Information3Id")
            End If


            If Not IsDBNull(dt.Rows(0)("Information4")) Then
                txtInformation4.Text = dt.Rows(0)("Information4").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("Information5")) Then
                txtInformation5.Text = dt.Rows(0)("Information5").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("Information6")) Then
                txtInformation6.Text = dt.Rows(0)("Information6").ToString
            End If

            ' Each optional date (joining, the three information dates, relieving and nominee
            ' birth) follows the same pattern: set Value and tick the picker when present,
            ' otherwise untick it.
            If Not IsDBNull(dt.Rows(0)("DOJ")) Then
                dtpDOJ.Value = dt.Rows(0)("DOJ")
                dtpDOJ.Checked = True
            Else
                dtpDOJ.Checked = False
            End If


            If Not IsDBNull(dt.Rows(0)("Information7")) Then
                dtpInfo7.Value = dt.Rows(0)("Information7")
                dtpInfo7.Checked = True
            Else
                dtpInfo7.Checked = False
            End If

            If Not IsDBNull(dt.Rows(0)("Information8")) Then
                dtpInfo8.Value = dt.Rows(0)("Information8")
                dtpInfo8.Checked = True
            Else
                dtpInfo8.Checked = False
            End If

            If Not IsDBNull(dt.Rows(0)("Information9")) Then
                dtpInfo9.Value = dt.Rows(0)("Information9")
                dtpInfo9.Checked = True
            Else
                dtpInfo9.Checked = False
            End If

            If Not IsDBNull(dt.Rows(0)("DOR")) Then
                dtpDOR.Value = dt.Rows(0)("DOR")
                dtpDOR.Checked = True
            Else
                dtpDOR.Checked = False
            End If
            If Not IsDBNull(dt.Rows(0)("ReleavingReasonId")) Then
                ddlReason.SelectedValue = dt.Rows(0)("ReleavingReasonId")
            End If


            ' The terminated label shows if either a relieving date or a relieving reason is
            ' stored. Or evaluates both checks, which is harmless because IsDBNull has no side
            ' effects.
            If Not IsDBNull(dt.Rows(0)("DOR")) Or Not IsDBNull(dt.Rows(0)("ReleavingReasonId")) Then
                lblTerminated.Visible = True
            Else
                lblTerminated.Visible = False
            End If


            If Not IsDBNull(dt.Rows(0)("Remarks")) Then
                txtRemarks.Text = dt.Rows(0)("Remarks").ToString
            End If

            If Not IsDBNull(dt.Rows(0)("OccupationId")) Then
                ddlOccupation.SelectedValue = dt.Rows(0)("OccupationId")
            End If
            If Not IsDBNull(dt.Rows(0)("FatherName")) Then
                txtFather.Text = dt.Rows(0)("FatherName").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("SpouseName")) Then
                txtSpouse.Text = dt.Rows(0)("SpouseName").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("NomineeName")) Then
                txtNomineeName.Text = dt.Rows(0)("NomineeName").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("NomineeDOB")) Then
                dtpNomineeDOB.Value = dt.Rows(0)("NomineeDOB")
                dtpNomineeDOB.Checked = True
            Else
                dtpNomineeDOB.Checked = False
            End If
            If Not IsDBNull(dt.Rows(0)("NomRelationshipId")) Then
                ddlRelationship.SelectedValue = dt.Rows(0)("NomRelationshipId")
            End If
            If Not IsDBNull(dt.Rows(0)("NomineeAddress")) Then
                txtNomineeAddress.Text = dt.Rows(0)("NomineeAddress").ToString
            End If
            If Not IsDBNull(dt.Rows(0)("NomineePhone")) Then
                txtNomineePhone.Text = dt.Rows(0)("NomineePhone").ToString
            End If

            ' loadImage at the end uses this field. When no member row is found, the field keeps
            ' its earlier value.
            memberId = currentId
        End If

        ' PrefredMob is returned twice, once as display text and once raw as mobPrefer. 'Y'
        ' becomes "Prefered" and any other value, NULL included, becomes "Not Preferd", while
        ' mobPrefer keeps the original code. ORDER BY SlNo fixes the list order.
        sql = "SELECT SlNo,CountryCode,MobNo,CASE PrefredMob WHEN 'Y' THEN 'Prefered' ELSE 'Not Preferd' END AS PrefredMob,PrefredMob AS mobPrefer  FROM MemberMob WHERE MemberId=@MemberId ORDER BY SlNo"
        cmd = New SqlCommand(sql, conMember)
        cmd.Parameters.AddWithValue("@MemberId", currentId)
        Dim mobNos As New SqlDataAdapter(cmd)
        ' A fresh DataTable replaces the member row table, which is no longer needed once the
        ' controls are filled.
        dt = New DataTable()
        mobNos.Fill(dt)

        ' A new ListViewItem already has one subitem, its own Text, left empty here. So SlNo lands
        ' in subitem 1, CountryCode in 2, MobNo in 3, the display text in 4 and the raw flag in 5.
        ' Rows are appended to whatever lstviewMobNos already holds.
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim listItem As New ListViewItem
            listItem.SubItems.Add(dt.Rows(i)("SlNo"))
            listItem.SubItems.Add(dt.Rows(i)("CountryCode"))
            listItem.SubItems.Add(dt.Rows(i)("MobNo"))
            listItem.SubItems.Add(dt.Rows(i)("PrefredMob"))
            listItem.SubItems.Add(dt.Rows(i)("mobPrefer"))
            lstviewMobNos.Items.Add(listItem)
        Next

        ' The email query uses the same scheme as the phones: PrefredId appears as display text
        ' and again raw as emailPrefer, with anything other than 'Y' shown as "Not Preferd".
        sql = "SELECT SlNo,EmailId,CASE PrefredId  WHEN 'Y' THEN 'Prefered' ELSE 'Not Preferd' END AS PrefredId,PrefredId AS emailPrefer  FROM MemberEmail WHERE MemberId=@MemberId ORDER BY SlNo"
        cmd = New SqlCommand(sql, conMember)
        cmd.Parameters.AddWithValue("@MemberId", currentId)
        Dim memberEmail As New SqlDataAdapter(cmd)
        dt = New DataTable()
        memberEmail.Fill(dt)

        ' The item Text again stays empty, giving SlNo at subitem 1, EmailId at 2, the display
        ' text at 3 and the raw flag at 4, appended to lstViewEmail.
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim listItem As New ListViewItem
            listItem.SubItems.Add(dt.Rows(i)("SlNo"))
            listItem.SubItems.Add(dt.Rows(i)("EmailId"))
            listItem.SubItems.Add(dt.Rows(i)("PrefredId"))
            listItem.SubItems.Add(dt.Rows(i)("emailPrefer"))
            lstViewEmail.Items.Add(listItem)
        Next

        ' loadImage receives the memberId field rather than currentId, so it always runs after the
        ' member row has been read and that field possibly updated.
        loadImage(memberId)
    End Sub
End Class
