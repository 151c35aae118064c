' Loads one member record by id into the organization form's edit controls and fills two list
' views with that member's contacts and emails. It also reloads lookup drop-downs when an observer
' message names one of them, and runs the form's load, refresh, save, delete, edit, close and key
' handlers. Every query runs on the shared connection conMember, through the form-level cmd and dt
' fields, which each query replaces in turn. Save and delete begin a transaction on that
' connection, hand it to save or deleteMemberDetails, and commit it; the Catch blocks roll it back
' only while it is still open.
Imports System.Data.SqlClient
Imports System.Windows.Forms.ListViewItem

#Region " Implements Namespace(s)                                      "

#End Region

Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form
    Implements IObserver


#Region " Private Constant(s) and/or Variable(s)                         "

#End Region

#Region "Members "

    ''' <summary>
    ''' Method to get the details of a member
    ''' </summary>
    ''' <param name="currentId"></param>
    ''' <remarks></remarks>
    Public Sub getMemberDetails(ByVal currentId As Long)
        Dim sql As String

        ' refreshForm runs before any query, so every value set below lands on the state it
        ' leaves. The two list views are only appended to here, never cleared.
        refreshForm()

        Dim sda As New SqlDataAdapter
        ' Style 106 with VARCHAR(11) gives a day, month-abbreviation and four-digit-year string,
        ' and REPLACE turns its spaces into slashes. The DateTimePicker assignments further down
        ' depend on VB converting that string back into a Date.
        sql = " SELECT MemberId,MembershipNo,SerialPrefix,SerialNo,SerialSuffix,SalutationId ,MemberName,PermanentAdress, AreaId,DistrictId,ResPhone, " & _
                "DesignationId,MemberTypeId,REPLACE(CONVERT(VARCHAR(11),DOJ,106),' ','/')as DOJ, Information1Id,Information2Id,Information3Id,Information4,Information5,Information6, " & _
                "REPLACE(CONVERT(VARCHAR(11),Information7,106),' ','/')as Information7," & _
                "REPLACE(CONVERT(VARCHAR(11),Information8,106),' ','/')as Information8, " & _
                "REPLACE(CONVERT(VARCHAR(11),Information9,106),' ','/')as Information9," & _
                "REPLACE(CONVERT(VARCHAR(11),DOR,106),' ','/')as DOR, ReleavingReasonId,Remarks, StrengthMale,StrengthFemale " & _
                "FROM Member " & _
                "WHERE MemberId=" & currentId
        ' cmd and dt are shared form fields, not locals; each of the three queries in this method
        ' overwrites them.
        cmd = New SqlCommand(sql, conMember)
        sda = New SqlDataAdapter(cmd)
        dt = New DataTable
        sda.Fill(dt)
        ' Header controls are filled only when a row matches. With no match the form keeps what
        ' refreshForm left, but the contact and email queries below still run for currentId.
        If dt.Rows.Count > 0 Then
            ' changeMode switches the form into edit mode, and its return value is stored in
            ' editMode.
            editMode = mdlForm.changeMode(Me, cnstFormCaption, True)
            If IsDBNull(dt.Rows(0)("SerialPrefix")) = False Then
                txtPrefix.Text = dt.Rows(0)("SerialPrefix").ToString
            Else : txtPrefix.Text = Nothing
            End If
            If IsDBNull(dt.Rows(0)("SerialNo")) = False Then
                txtMembershipNo.Text = dt.Rows(0)("SerialNo")
            Else : txtMembershipNo.Text = Nothing
            End If
            If IsDBNull(dt.Rows(0)("SerialSuffix")) = False Then
                txtSuffix.Text = dt.Rows(0)("SerialSuffix").ToString
            Else : txtSuffix.Text = Nothing
            End If
            ' The serial parts are also kept in serialPrefix, serialNo and serialSuffix. These
            ' hold the values as loaded, even if the text boxes are edited afterwards.
            If IsDBNull(dt.Rows(0)("SerialPrefix")) = False Then
                serialPrefix = dt.Rows(0)("SerialPrefix").ToString
            Else : serialPrefix = Nothing
            End If
            If IsDBNull(dt.Rows(0)("SerialNo")) = False Then
                serialNo = dt.Rows(0)("SerialNo")
            Else : serialNo = Nothing
            End If
            If IsDBNull(dt.Rows(0)("SerialSuffix")) = False Then
                serialSuffix = dt.Rows(0)("SerialSuffix").ToString
            Else : serialSuffix = Nothing
            End If
            ' For lookup and free-text columns, a NULL leaves the control untouched rather than
            ' clearing it. The serial fields above are the only ones set to Nothing explicitly.
            If IsDBNull(dt.Rows(0)("SalutationId")) = False Then
                ddlSalutation.SelectedValue = dt.Rows(0)("SalutationId")
            End If
            ' MemberName has no DBNull check; DBNull.ToString returns an empty string, so a NULL
            ' shows as a blank name.
            txtName.Text = dt.Rows(0)("MemberName").ToString
            If IsDBNull(dt.Rows(0)("PermanentAdress")) = False Then
                txtAddress.Text = dt.Rows(0)("PermanentAdress").ToString
            End If
            If IsDBNull(dt.Rows(0)("ResPhone")) = False Then
                txtPhoneNo.Text = dt.Rows(0)("ResPhone").ToString
            End If
            If IsDBNull(dt.Rows(0)("AreaId")) = False Then
                ddlArea.SelectedValue = dt.Rows(0)("AreaId")
            End If
            If IsDBNull(dt.Rows(0)("DistrictId")) = False Then
                ddlDistrict.SelectedValue = dt.Rows(0)("DistrictId")
            End If
            If IsDBNull(dt.Rows(0)("MemberTypeId")) = False Then
                ddlMemberType.SelectedValue = dt.Rows(0)("MemberTypeId")
            End If
            If IsDBNull(dt.Rows(0)("StrengthMale")) = False Then
                txtMale.Text = dt.Rows(0)("StrengthMale")
            End If
            If IsDBNull(dt.Rows(0)("StrengthFemale")) = False Then
                txtFemale.Text = dt.Rows(0)("StrengthFemale")
            End If
            If IsDBNull(dt.Rows(0)("Information1Id")) = False Then
                ddlInformation1.SelectedValue = dt.Rows(0)("Information1Id")
            End If
            If IsDBNull(dt.Rows(0)("Information2Id")) = False Then
                ddlInformation2.SelectedValue = dt.Rows(0)("Information2Id")
            End If
            If IsDBNull(dt.Rows(0)("Information3Id")) = False Then
                ddlInformation3.SelectedValue = dt.Rows(0)("Information3Id")
            End If
            If IsDBNull(dt.Rows(0)("Information4")) = False Then
                ContactPrefered.Text = dt.Rows(0)("Information4").ToString
            End If
            If IsDBNull(dt.Rows(0)("Information5")) = False Then
                txtInformation5.Text = dt.Rows(0)("Information5").ToString
            End If
            If IsDBNull(dt.Rows(0)("Information6")) = False Then
                txtInformation6.Text = dt.Rows(0)("Information6").ToString
            End If
            ' A date column decides the picker's Checked state: a value sets Value and checks the
            ' box, while NULL unchecks it and leaves Value as it was.
            If IsDBNull(dt.Rows(0)("DOJ")) = False Then
                dtpDOJ.Value = dt.Rows(0)("DOJ")
                dtpDOJ.Checked = True
            Else
                dtpDOJ.Checked = False
            End If
            If IsDBNull(dt.Rows(0)("Information7")) = False Then
                dtpInfo7.Value = dt.Rows(0)("Information7")
                dtpInfo7.Checked = True
            Else
                dtpInfo7.Checked = False
            End If
            If IsDBNull(dt.Rows(0)("Information8")) = False Then
                dtpInfo8.Value = dt.Rows(0)("Information8")
                dtpInfo8.Checked = True
            Else
                dtpInfo8.Checked = False
            End If
            If IsDBNull(dt.Rows(0)("Information9")) = False Then
                dtpInfo9.Value = dt.Rows(0)("Information9")
                dtpInfo9.Checked = True
            Else
                dtpInfo9.Checked = False
            End If
            If IsDBNull(dt.Rows(0)("DOR")) = False Then
                dtpDOR.Value = dt.Rows(0)("DOR")
                dtpDOR.Checked = True

            Else
                dtpDOR.Checked = False
            End If
            If IsDBNull(dt.Rows(0)("ReleavingReasonId")) = False Then
                ddlReason.SelectedValue = dt.Rows(0)("ReleavingReasonId")
            End If
            If IsDBNull(dt.Rows(0)("Remarks")) = False Then
                txtRemarks.Text = dt.Rows(0)("Remarks").ToString
            End If
            ' memberId comes from the global gSelectReturnId; btnEdit_Click passes that same value
            ' in as currentId.
            memberId = gSelectReturnId

        End If

        ' The INNER JOIN supplies the designation text, and it leaves out any contact whose
        ' DesignationId has no DesignationMaster row. A PreferedContact of 'Y' shows as
        ' 'Prefered', and any other value, NULL included, shows as 'Not Prefered'. The raw flag is
        ' kept as ContactPrefer.
        sql = "SELECT SlNo,MemberContacts.DesignationId,Designation,Name,Address,Phone,MobNo,Email," & _
                            "CASE PreferedContact WHEN 'Y' THEN 'Prefered' ELSE 'Not Prefered' END AS PreferedContact," & _
                            "PreferedContact AS ContactPrefer " & _
                            " FROM MemberContacts INNER JOIN DesignationMaster ON MemberContacts.DesignationId=DesignationMaster.DesignationId" & _
                            " WHERE MemberId=" & currentId & _
                            " ORDER BY SlNo"
        cmd = New SqlCommand(sql, conMember)
        sda = New SqlDataAdapter(cmd)
        dt = New DataTable
        sda.Fill(dt)


        ' A new ListViewItem already holds one empty subitem (its own text), so the appended
        ' values start at index 1. SlNo is subitem 1, DesignationId 2, Designation 3, Name 4, and
        ' so on up to ContactPrefer at 10.
        For i As Integer = 0 To dt.Rows.Count - 1
            With dt.Rows(i)
                Dim lstView As New ListViewItem

                'General
                lstView.SubItems.Add(.Item("SlNo"))
                lstView.SubItems.Add(.Item("DesignationId"))
                lstView.SubItems.Add(.Item("Designation"))
                lstView.SubItems.Add(.Item("Name"))
                ' Address, Phone, MobNo and Email go through ToString, so a NULL in any of them
                ' shows as an empty cell.
                lstView.SubItems.Add(.Item("Address").ToString)
                lstView.SubItems.Add(.Item("Phone").ToString)
                lstView.SubItems.Add(.Item("MobNo").ToString)
                lstView.SubItems.Add(.Item("Email").ToString)
                lstView.SubItems.Add(.Item("PreferedContact"))
                lstView.SubItems.Add(.Item("ContactPrefer"))

                lstviewContacts.Items.Add(lstView)
            End With
        Next

        ' Emails follow the contacts' pattern: PrefredId 'Y' maps to 'Prefered' and anything else
        ' to 'Not Prefered', with the raw flag kept as emailPrefer. Ordering by SlNo keeps the
        ' list in serial order.
        sql = "SELECT SlNo,EmailId,CASE PrefredId  WHEN 'Y' THEN 'Prefered' ELSE 'Not Prefered' END AS PrefredId,PrefredId AS emailPrefer " & _
              " FROM MemberEmail WHERE MemberId=" & currentId & _
              " ORDER BY SlNo"

        cmd = New SqlCommand(sql, conMember)
        sda = New SqlDataAdapter(cmd)
        dt = New DataTable
        sda.Fill(dt)

        ' Each email item holds SlNo at subitem 1, EmailId at 2, the display text at 3 and the raw
        ' flag at 4; the item's own text stays empty.
        For i As Integer = 0 To dt.Rows.Count - 1
            With dt.Rows(i)
                Dim lstView As New ListViewItem

                'General
                lstView.SubItems.Add(.Item("SlNo"))
                lstView.SubItems.Add(.Item("EmailId"))
                lstView.SubItems.Add(.Item("PrefredId"))
                lstView.SubItems.Add(.Item("emailPrefer"))


                lstViewEmail.Items.Add(lstView)

            End With
        Next

    End Sub

    ''' <summary>
    ''' wMsg names the lookup list that changed, and each matching branch handles one drop-down. It
    ''' saves the current selection, refills the list through ucboFillBySort and then restores the
    ''' selection. The branches are independent Ifs, so a message matching none of them changes
    ''' nothing.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        Dim intCurrentId As Integer


        If wMsg = "<SALUTATION>" Then
            ' With nothing selected, SelectedValue is Nothing and CType gives 0. That 0 is then
            ' assigned back after the refill.
            intCurrentId = CType(ddlSalutation.SelectedValue, Integer)
            ' The third argument carries a WHERE clause after the table name, so salutation ids 1,
            ' 2 and 3 are kept out of this list.
            ucboFillBySort("SalutationId", "Salutation", "SalutationMaster WHERE SalutationId NOT IN (1,2,3)", ddlSalutation, conMember, True, False, "1", "")
            ddlSalutation.SelectedValue = intCurrentId

        End If


        If wMsg = "<AREA>" Then
            intCurrentId = CType(ddlArea.SelectedValue, Integer)
            ucboFillBySort("AreaId", "Area", "AreaMaster", ddlArea, conMember, False, False, "1", "")

            ddlArea.SelectedValue = intCurrentId
        End If
        If wMsg = "<DISTRICT>" Then
            intCurrentId = CType(ddlDistrict.SelectedValue, Integer)
            ucboFillBySort("DistrictId", "District", "DistrictMaster", ddlDistrict, conMember, False, False, "1", "")

            ddlDistrict.SelectedValue = intCurrentId
        End If
        If wMsg = "<DESIGNATION>" Then
            intCurrentId = CType(ddlDesignation.SelectedValue, Integer)
            ucboFillBySort("DesignationId", "Designation", "DesignationMaster", ddlDesignation, conMember, False, False, "1", "")

            ddlDesignation.SelectedValue = intCurrentId
        End If
        If wMsg = "<MEMBERTYPE>" Then
            intCurrentId = CType(ddlMemberType.SelectedValue, Integer)
            ucboFillBySort("MemberTypeId", "MemberType", "MemberTypeMaster", ddlMemberType, conMember, False, False, "1", "")

            ddlMemberType.SelectedValue = intCurrentId
        End If
        If wMsg = "<RELEAVINGREASON>" Then
            intCurrentId = CType(ddlReason.SelectedValue, Integer)
            ucboFillBySort("ReleavingReasonId", "ReleavingReason", "ReleavingReasonMaster", ddlReason, conMember, False, False, "1", "")

            ddlReason.SelectedValue = intCurrentId
        End If

        If wMsg = "<INFORMATION1>" Then
            intCurrentId = CType(ddlInformation1.SelectedValue, Integer)
            ucboFillBySort("Information1Id", "Information1", "Information1Master", ddlInformation1, conMember, False, False, 2, "")
            ddlInformation1.SelectedValue = intCurrentId
        End If
        If wMsg = "<INFORMATION2>" Then
            intCurrentId = CType(ddlInformation2.SelectedValue, Integer)
            ucboFillBySort("Information2Id", "Information2", "Information2Master", ddlInformation2, conMember, False, False, 2, "")
            ddlInformation2.SelectedValue = intCurrentId
        End If
        If wMsg = "<INFORMATION3>" Then
            intCurrentId = CType(ddlInformation3.SelectedValue, Integer)
            ucboFillBySort("Information3Id", "Information3", "Information3Master", ddlInformation3, conMember, False, False, 2, "")
            ddlInformation3.SelectedValue = intCurrentId
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The cursor is reset in the Catch before errorTrap, so the error is never reported under a
    ''' wait cursor.
    ''' </summary>
    Private Sub frmOrganization_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' form load 
        Try
            ' startup actions
            cursor = Cursors.WaitCursor
            ' init runs before txtPrefix.Select, so focus goes to the prefix box only after init
            ' has finished.
            init()
            txtPrefix.Select()
            cursor = Cursors.Default
        Catch ex As Exception
            cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub
    ''' <summary>
    ''' Same sequence as Load, with refreshForm in place of init.
    ''' </summary>
    Private Overloads Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            cursor = Cursors.WaitCursor
            refreshForm()
            txtPrefix.Select()
            cursor = Cursors.Default
        Catch ex As Exception
            cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' A form's KeyDown receives keys typed into its child controls only when KeyPreview is set on
    ''' the form.
    ''' </summary>
    Private Sub frmOrganization_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub


    ''' <summary>
    ''' A save needs both isValidSave and isNotOrganizationExists to pass. Only then does a
    ''' transaction open, with save writing inside it before the commit and refreshForm.
    ''' </summary>
    Private Overloads Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim objSqlTransaction As SqlTransaction
        ' blnTrnStarted is true only between BeginTransaction and Commit. A failure in refreshForm
        ' or txtName.Focus after the commit therefore does not attempt a rollback, which would
        ' throw on an already committed transaction.
        Dim blnTrnStarted As Boolean

        Try
            If isValidSave() Then

                If isNotOrganizationExists() Then

                    ' begin transaction
                    objSqlTransaction = conMember.BeginTransaction
                    blnTrnStarted = True
                    ' cursor 
                    cursor = Cursors.WaitCursor
                    ' save 
                    save(objSqlTransaction)

                    ' commit transaction
                    objSqlTransaction.Commit()
                    blnTrnStarted = False
                    ' show data
                    refreshForm()
                    txtName.Focus()
                End If
            End If
            ' This cursor reset also runs when a validation check fails and nothing was saved.
            cursor = Cursors.Default

        Catch ex As Exception
            If blnTrnStarted Then objSqlTransaction.Rollback()

            ' A Membership No. already held breaks the unique index on SerialNo (2601); any
            ' other failure reports its own message.
            If TypeOf ex Is SqlException AndAlso CType(ex, SqlException).Number = 2601 Then
                uMsgE("Membership No. Already Exists")
            Else
                errorTrap(ex.Message, "Item")
            End If
            ' Focus moves to the membership number box after every failure, not only the
            ' duplicate-number case.
            txtMembershipNo.Focus()
            cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' A delete needs isValidDelete to pass and uMsgBoxDelete to return true, after showing the
    ''' form caption and the member's name. It then uses the same begin, work, commit and refresh
    ''' pattern as the save.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim objSqlTransaction As SqlTransaction
        Dim blnTrnStarted As Boolean

        Try
            If isValidDelete() Then

                If uMsgBoxDelete(cnstFormCaption, txtName.Text) Then
                    ' begin transaction
                    objSqlTransaction = conMember.BeginTransaction
                    blnTrnStarted = True

                    ' delete
                    deleteMemberDetails(objSqlTransaction)

                    ' commit transaction
                    objSqlTransaction.Commit()
                    ' Clearing the flag right after Commit keeps the Catch from rolling back a
                    ' transaction that has already been committed.
                    blnTrnStarted = False

                    ' show data
                    refreshForm()
                    txtPrefix.Focus()
                End If
                cursor = Cursors.Default
            End If
        Catch ex As Exception
            If blnTrnStarted Then objSqlTransaction.Rollback()
            cursor = Cursors.Default
            errorTrap(ex.Message, "Name")

        End Try
    End Sub

    ''' <summary>
    ''' gSelectReturnId is read right after selectMember, and -1 skips the load. Focus still moves
    ''' to txtPrefix either way.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Try

            selectMember()
            If gSelectReturnId <> -1 Then
                getMemberDetails(gSelectReturnId)
            End If
            txtPrefix.Focus()
            cursor = Cursors.Default

        Catch ex As Exception
            cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
