' Builds a filtered member list from the form's filter controls and shows it in dgvMember, with
' the address and phone columns the user picks. fillGrid joins the combo, gender, date-range and
' status filters with the custom IN conditions held in dsCustom, loads the result into dtMember
' and passes it to filldata. The custom-field panel works in a fixed order: customok creates
' dsCustom's table, listCheck fills lstCustom and re-checks saved ids, customOKk packs the checked
' ids and sets index, and customAdd turns the first index values into a condition row. The SMS
' helpers reset the SMS tab, load a format text, step through dtmembSMS using firstMember, and
' count message segments and totals.
#Region "Imports"
Imports System.Data.SqlClient
#End Region

Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver

#Region "Fill Grid "

    Private Sub fillGrid()
        Dim g_Comm As New SqlCommand
        Dim g_adap As New SqlDataAdapter
        Dim strQuery As String
        ' Starting with " 1=1 " lets every filter below append " AND ..." without checking whether
        ' it is the first condition.
        Dim strCondition As String = " 1=1 "

        ' One blank row is kept so that CurrentCell exists later; filldata fills row 0 and adds a
        ' row only when i reaches Rows.Count, so three results use this row plus two added rows.
        With dgvMember
            .Rows.Clear()
            .Rows.Add()
        End With

        ' Each combo filter is applied only when its selected value is neither -9999 nor -9998;
        ' VB's And evaluates both comparisons.
        If cboArea.SelectedValue <> -9999 And cboArea.SelectedValue <> -9998 Then
            strCondition &= " AND Member.AreaId =" & strSQL(cboArea.SelectedValue)
        End If
        If cboDistrict.SelectedValue <> -9999 And cboDistrict.SelectedValue <> -9998 Then
            strCondition &= " AND Member.DistrictId =" & strSQL(cboDistrict.SelectedValue)
        End If
        If cboReligion.SelectedValue <> -9999 And cboReligion.SelectedValue <> -9998 Then
            strCondition &= " AND Member .ReligionId =" & strSQL(cboReligion.SelectedValue)
        End If
        If cboCaste.SelectedValue <> -9999 And cboCaste.SelectedValue <> -9998 Then
            strCondition &= " AND Member .CasteId =" & strSQL(cboCaste.SelectedValue)
        End If
        If cboMaritalstatus.SelectedValue <> -9999 And cboMaritalstatus.SelectedValue <> -9998 Then
            strCondition &= " AND Member .MaritalStatusId  =" & strSQL(cboMaritalstatus.SelectedValue)
        End If
        If ddlInformation1.SelectedValue <> -9999 And ddlInformation1.SelectedValue <> -9998 Then
            strCondition &= " AND Member .Information1Id =" & strSQL(ddlInformation1.SelectedValue)
        End If
        If ddlInformation2.SelectedValue <> -9999 And ddlInformation2.SelectedValue <> -9998 Then
            strCondition &= " AND Member .Information2Id =" & strSQL(ddlInformation2.SelectedValue)
        End If
        If ddlInformation3.SelectedValue <> -9999 And ddlInformation3.SelectedValue <> -9998 Then
            strCondition &= " AND Member .Information3Id =" & strSQL(ddlInformation3.SelectedValue)
        End If
        If cboMemberType.SelectedValue <> -9999 And cboMemberType.SelectedValue <> -9998 Then
            strCondition &= " AND Member.MemberTypeId=" & strSQL(cboMemberType.SelectedValue)
        End If
        If cboBloodGroup.SelectedValue <> -9999 And cboBloodGroup.SelectedValue <> -9998 Then
            strCondition &= " AND Member.BloodGroupId =" & strSQL(cboBloodGroup.SelectedValue)
        End If
        ' Any gender text other than "Male" or "Female" adds no gender condition.
        If cboGender.Text = "Male" Then
            strCondition &= " AND Gender='M'"
        ElseIf cboGender.Text = "Female" Then
            strCondition &= " AND Gender='F'"
        End If
        ' Each date filter is an inclusive BETWEEN on the From and To pickers and applies only
        ' while its checkbox is ticked.
        If ChkDOJ.Checked = True Then
            strCondition &= " AND DOJ BETWEEN " & sqlDate(dtpFromDOJ.Value, True) & " AND " & sqlDate(dtpToDOJ.Value, True)
        End If
        If ChkDOB.Checked = True Then
            strCondition &= " AND DOB BETWEEN " & sqlDate(dtpFromDOB.Value, True) & " AND " & sqlDate(dtpToDOB.Value, True)
        End If
        If ChkDOR.Checked = True Then
            strCondition &= " AND DOR BETWEEN " & sqlDate(dtpFromDOR.Value, True) & " AND " & sqlDate(dtpToDOR.Value, True)
        End If
        ' "All" adds no status condition, so both current and relieved members are returned.
        If rbtnAll.Checked = True Then
        End If
        ' Present and Left are exact complements: present needs both DOR and ReleavingReasonId
        ' null, left needs either one set.
        If rbtnPresent.Checked = True Then
            strCondition &= " AND (DOR IS  NULL AND ReleavingReasonId IS  NULL)"
        End If
        If rbtnLeft.Checked = True Then
            strCondition &= " AND (DOR IS NOT NULL OR ReleavingReasonId IS NOT NULL)"
        End If
        ' Each custom row's column 1 (Condition, by the column order customok creates) is appended
        ' with a "Member." prefix, e.g. "AreaId IN(3,5) " becomes " AND Member.AreaId IN(3,5) ".
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCustom.Tables(0).Rows.Count - 1
                strCondition &= " AND Member." & dsCustom.Tables(0).Rows(i).Item(1)
            Next
        End If

        ' The left joins keep members who have no preferred mobile or email. In the ORDER BY,
        ' numeric membership numbers are left-padded with zeros to 100 characters so "9" sorts
        ' before "10"; non-numeric numbers sort as plain text.
        strQuery = "SELECT Member.MemberId,MemberName,MembershipNo,Information4," & _
            "Information5,Information6, PermanentAdress,PresentAddress,OfficeAddress,ResPhone, OfficePhone, " & _
            "Responsibility,CountryCode+MobNo AS Mobile,EmailId FROM Member " & _
            " LEFT OUTER JOIN MemberMob ON (MemberMob.MemberId =Member.MemberId AND PrefredMob='Y')" & _
            " LEFT OUTER JOIN MemberEmail ON (MemberEmail.MemberId =Member.MemberId AND PrefredId='Y')" & _
            " LEFT OUTER JOIN ResponsibilityMaster ON ResponsibilityMaster.ResponsibilityId =Member.ResponsibilityId " & _
            " LEFT OUTER JOIN AreaMaster ON AreaMaster.AreaId =Member.AreaId " & _
            " LEFT OUTER JOIN DistrictMaster ON DistrictMaster.DistrictId =Member.DistrictId " & _
            " LEFT OUTER JOIN ReligionMaster ON ReligionMaster.ReligionId =Member .ReligionId " & _
            " LEFT OUTER JOIN CasteMaster ON CasteMaster.CasteId =Member .CasteId " & _
            " LEFT OUTER JOIN MaritalStatusMaster ON MaritalStatusMaster.MaritalStatusId =Member .MaritalStatusId " & _
            " LEFT OUTER JOIN Information1Master ON Information1Master.Information1Id =Member .Information1Id " & _
            " LEFT OUTER JOIN Information2Master ON Information2Master.Information2Id =Member .Information2Id " & _
            " LEFT OUTER JOIN Information3Master ON Information3Master.Information3Id =Member .Information3Id " & _
            " LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId " & _
            " LEFT OUTER JOIN BloodGroupMaster ON BloodGroupMaster.BloodGroupId =Member.BloodGroupId " & _
            " WHERE " & strCondition & " ORDER BY ( case IsNumeric(MembershipNo) when 1 then Replicate('0', 100 - Len(MembershipNo)) + MembershipNo " & _
            "else MembershipNo end )"

        g_Comm = New SqlCommand(strQuery, conMember)
        g_adap = New SqlDataAdapter(g_Comm)
        dtMember = New DataTable
        g_adap.Fill(dtMember)
        ' An empty result resets the grid to blank rows. Otherwise the checkbox column 0 and
        ' Select All are hidden only when smsOption equals the stored value tested here.
        If dtMember.Rows.Count = 0 Then
            refreshGrid()
        Else
            dgvMember.CurrentCell.Selected = False
            If smsOption = "}xƒŠ|" Then
                dgvMember.Columns(0).Visible = False
                chkSelectAll.Visible = False
            Else
                dgvMember.Columns(0).Visible = True
                chkSelectAll.Visible = True
            End If
        End If

        ' Nine address/phone radio combinations map to column names from the query. If no pair is
        ' checked, filldata is not called and the grid keeps its blank row. An empty result still
        ' reaches filldata, which reports it.
        If rbtnPermanentAddr.Checked = True And rbtnMobile.Checked = True Then
            filldata(dtMember, "PermanentAdress", "Mobile")
        ElseIf rbtnPermanentAddr.Checked = True And rbtnResPh.Checked = True Then
            filldata(dtMember, "PermanentAdress", "ResPhone")
        ElseIf rbtnPermanentAddr.Checked = True And rbtnOfficePh.Checked = True Then
            filldata(dtMember, "PermanentAdress", "OfficePhone")

        ElseIf rbtnPresentAddr.Checked = True And rbtnMobile.Checked = True Then
            filldata(dtMember, "PresentAddress", "Mobile")
        ElseIf rbtnPresentAddr.Checked = True And rbtnResPh.Checked = True Then
            filldata(dtMember, "PresentAddress", "ResPhone")
        ElseIf rbtnPresentAddr.Checked = True And rbtnOfficePh.Checked = True Then
            filldata(dtMember, "PresentAddress", "OfficePhone")

        ElseIf rbtnOfficeAddr.Checked = True And rbtnMobile.Checked = True Then
            filldata(dtMember, "OfficeAddress", "Mobile")
        ElseIf rbtnOfficeAddr.Checked = True And rbtnResPh.Checked = True Then
            filldata(dtMember, "OfficeAddress", "ResPhone")
        ElseIf rbtnOfficeAddr.Checked = True And rbtnOfficePh.Checked = True Then
            filldata(dtMember, "OfficeAddress", "OfficePhone")
        End If

    End Sub

    ''' <summary>
    ''' Copies dt into dgvMember row by row. Column 0 is left for the checkbox, cell 2 gets a
    ''' 1-based serial number and cell 1 the MemberId. address and phone must be column names
    ''' present in dt. Grid rows are only added, never removed, so the caller clears the grid first.
    ''' </summary>
    Private Sub filldata(ByVal dt As DataTable, ByVal address As String, ByVal phone As String)


        With dgvMember
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    If i >= .Rows.Count Then
                        .Rows.Add()
                    End If

                    .Rows(i).Cells(2).Value = i + 1
                    .Rows(i).Cells(1).Value = dt.Rows(i).Item("MemberId")
                    .Rows(i).Cells(3).Value = dt.Rows(i).Item("MemberName")
                    .Rows(i).Cells(4).Value = dt.Rows(i).Item("MembershipNo")
                    .Rows(i).Cells(5).Value = dt.Rows(i).Item("Information4")
                    .Rows(i).Cells(6).Value = dt.Rows(i).Item("Information5")
                    .Rows(i).Cells(7).Value = dt.Rows(i).Item("Information6")
                    .Rows(i).Cells(8).Value = dt.Rows(i).Item(address)
                    .Rows(i).Cells(9).Value = dt.Rows(i).Item(phone)
                    .Rows(i).Cells(10).Value = dt.Rows(i).Item("Responsibility")
                    .Rows(i).Cells(11).Value = dt.Rows(i).Item("EmailId")
                Next
            Else
                ' Reached when fillGrid found no rows; refreshGrid has already reset the grid to
                ' blank rows by then.
                uMsgE("No Data for Specified Condition")
            End If
        End With
    End Sub

#End Region

#Region " Multiselection combobox Custom Selection for Custom Field "

    ''' <summary>
    ''' The combo's coordinates are relative to GroupBox1, so the group box offset is added; a combo
    ''' at Left 10 inside a box at Left 20 puts the panel at x 30, just below the combo.
    ''' </summary>
    Private Sub showSelectCustom(ByVal cbo As ComboBox)

        pnlCustom.Visible = True
        pnlCustom.Location = New Point(cbo.Left + GroupBox1.Left, cbo.Top + cbo.Height + GroupBox1.Top)
        pnlCustom.BringToFront()

    End Sub

    ''' <summary>
    ''' Three columns: the checkbox, a zero-width Id, and Name. Item text stays empty, so
    ''' SubItems(1) holds the id and SubItems(2) the name, as listCheck fills them.
    ''' </summary>
    Private Sub listLoad()

        With lstCustom

            .Columns.Clear()
            .CheckBoxes = True
            .Columns.Add("Select", 18)
            .Columns.Add("Id", 0)
            .Columns.Add("Name", 160)
            .GridLines = False
            .MultiSelect = False
            .FullRowSelect = True
            .View = View.Details
            .HeaderStyle = ColumnHeaderStyle.None


        End With

    End Sub

    ''' <summary>
    ''' strarray grows to the item count but never shrinks, and it is cleared before use. Checked
    ''' ids are packed at the front and index ends as their count, e.g. items 2 and 4 checked out of
    ''' 5 give strarray(0), strarray(1) and index 2.
    ''' </summary>
    Private Sub customOKk()
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i As Integer = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(i).Checked = True Then
                strarray(index) = lstCustom.Items(i).SubItems(1).Text
                index += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates table 0 with columns in the order Name, Condition, Id. fillGrid reads Condition by
    ''' position 1, so this order must be kept.
    ''' </summary>
    Private Sub customok()

        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")

    End Sub

    ''' <summary>
    ''' Removes every custom row for Name. AcceptChanges commits the deletions so later Rows.Count
    ''' and index-based access in customAdd see only the remaining rows.
    ''' </summary>
    Private Sub contentDelete(ByVal Name As String)

        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                dsCustom.Tables(0).Rows(i).Delete()
            End If
        Next
        dsCustom.AcceptChanges()

    End Sub

    ''' <summary>
    ''' Joins the first index entries of value, where index comes from customOKk, into a comma list.
    ''' For value {3,7} with index 2, id is "3,7" and Condition is "Name IN(3,7) ".
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)

        Dim Condition As String, id As String
        Dim rowCount As Integer

        ' Commits pending deletions first so that rowCount equals the position of the row appended
        ' below.
        dsCustom.AcceptChanges()

        For i As Integer = 0 To index - 1
            If i = 0 Then
                id = value(i)
            Else
                id &= "," & value(i)
            End If
        Next
        Condition = Name & " IN(" & id & ") "
        rowCount = dsCustom.Tables(0).Rows.Count

        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(rowCount).Item("Name") = Name
        dsCustom.Tables(0).Rows(rowCount).Item("Condition") = Condition
        dsCustom.Tables(0).Rows(rowCount).Item("Id") = id

    End Sub

    ''' <summary>
    ''' Reloads lstCustom from cbo's items, skipping the first two. Item(0) becomes the id subitem
    ''' and Item(1) the name. It then checks the items whose ids were saved for Name in dsCustom.
    ''' </summary>
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)

        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If

        lstCustom.Items.Clear()

        For i As Integer = 2 To cbo.Items.Count - 1
            Dim lstItem As New ListViewItem
            lstItem.SubItems.Add(cbo.Items(i).Item(0))
            lstItem.SubItems.Add(cbo.Items(i).Item(1))
            lstCustom.Items.Add(lstItem)
        Next

        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                ' The saved Id string is split on commas; if several rows share Name, the last one
                ' wins.
                arrayId = Split(dsCustom.Tables(0).Rows(i).Item("Id"), ",")
            End If
        Next

        If Not IsNothing(arrayId) Then
            For i As Integer = 0 To arrayId.Length - 1
                For j As Integer = 0 To lstCustom.Items.Count - 1
                    If arrayId(i) = lstCustom.Items(j).SubItems.Item(1).Text Then
                        lstCustom.Items(j).Checked = True
                    End If
                Next
            Next
        End If

    End Sub

#End Region

#Region "DataGrid Member Refresh and Validate on view button "

    ''' <summary>
    ''' Viewing is blocked while the custom panel is open, so a half-edited selection is not left
    ''' pending.
    ''' </summary>
    Private Function isViewable() As Boolean
        If pnlCustom.Visible Then
            uMsgE("Click OK Or Cancel")
            btnCustomOK.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Resets to 12 blank rows and clears dtMember, so the SMS checks later see zero rows. It also
    ''' hides the checkbox column and Select All.
    ''' </summary>
    Private Sub refreshGrid()
        With dgvMember

            .Rows.Clear()
            .Rows.Add(12)

        End With
        dtMember.Clear()
        dgvMember.CurrentCell.Selected = False
        dgvMember.Columns(0).Visible = False
        chkSelectAll.Visible = False

    End Sub

#End Region

#Region "SMS :Validation,Select ,Reset "

    ''' <summary>
    ''' Checks run in order (loaded data, Mobile chosen, at least one ticked row), and each failure
    ''' moves focus to the control that needs attention.
    ''' </summary>
    Private Function isValidSMS() As Boolean

        If dtMember.Rows.Count = 0 Then
            uMsgE("No data found")
            btnView.Focus()
            Return False
        End If

        If rbtnMobile.Checked = False Then
            uMsgE("Select Mobile")
            rbtnMobile.Focus()
            Return False
        End If

        If isValidCheck() = False Then
            uMsgE("Select Name")
            dgvMember.Focus()
            dgvMember.CurrentRow.Selected = True
            dgvMember.CurrentRow.Cells(0).Selected = True
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Stops at the first ticked row, so the count is only 0 or 1. True, CheckState.Checked and 1
    ''' are all accepted as ticked.
    ''' </summary>
    Private Function isValidCheck() As Boolean
        Dim cntFldCheck As Integer
        For i As Integer = 0 To dgvMember.Rows.Count - 1
            Dim cell As DataGridViewCell = dgvMember(0, i)
            If cell.Value = True Or cell.Value = CheckState.Checked Or cell.Value = 1 Then
                cntFldCheck += 1
                Exit For
            End If
        Next
        If cntFldCheck = 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' flagload is 0 while cmbFormat is cleared and refilled and set back to 1 afterward. All
    ''' message strings, counters and the selected return id are reset, and cntArray is left with a
    ''' single element.
    ''' </summary>
    Private Sub smsTabRefresh()
        rtxtSMS.Clear()
        flagload = 0
        cmbFormat.SelectedIndex = -1
        sendSMS = False
        msgStrg = ""
        fStr = ""
        eStr = ""
        startStr = ""
        endStr = ""
        gSelMessageReturnId = -1
        Call ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormName is null ", cmbFormat, conMember, False, False, 2, "")
        flagload = 1
        lblMsgCount.Text = 0
        rtxtSMSContent.Clear()
        tblFormatSettings.Enabled = True
        rtxtSMS.ReadOnly = False
        rtxtSMSContent.Visible = False
        rtxtSMS.BackColor = Color.White
        ReDim cntArray(0)

    End Sub

#End Region

#Region "SMS Fill Content "

    ''' <summary>
    ''' Precondition: cmbFormat.SelectedValue must match an existing FormatId, since row 0 is read
    ''' without a count check. msgStrg keeps the loaded template text.
    ''' </summary>
    Private Sub fillSmscontent()
        Dim g_Comm As New SqlCommand
        Dim g_adap As New SqlDataAdapter
        Dim g_ds As New DataSet
        Dim strQuery As String

        strQuery = "SELECT FormatId,CustomContent FROM CustomFormat WHERE FormatId=" & strSQL(cmbFormat.SelectedValue)

        g_Comm = New SqlCommand(strQuery, conMember)
        g_adap = New SqlDataAdapter(g_Comm)

        g_adap.Fill(g_ds)

        rtxtSMS.Text = g_ds.Tables(0).Rows(0).Item("CustomContent")
        msgStrg = rtxtSMS.Text

    End Sub

    ''' <summary>
    ''' Exit For makes this a single step: with firstMember 2 and 5 rows it shows row 3; at the last
    ''' row the loop does not run and nothing changes. totMsgCnt is restored after fillSMS so
    ''' browsing does not alter the total.
    ''' </summary>
    Private Sub nextContact()
        Dim temp As Long = totMsgCnt
        For i As Integer = firstMember + 1 To dtmembSMS.Rows.Count - 1
            firstMember = i
            fillSMS(i, dtmembSMS)
            totMsgCnt = temp
            Exit For
        Next
        lblSMSCount.Text = msgcount()

    End Sub

    ''' <summary>
    ''' The mirror of nextContact; at row 0 the range is empty and firstMember stays 0.
    ''' </summary>
    Private Sub prevContact()
        Dim temp As Long = totMsgCnt
        For i As Integer = firstMember - 1 To 0 Step -1
            firstMember = i
            fillSMS(i, dtmembSMS)
            totMsgCnt = temp
            Exit For
        Next
        lblSMSCount.Text = msgcount()
    End Sub

    ''' <summary>
    ''' Uses the single-message length unless the text is longer, then the per-segment length, and
    ''' returns the ceiling of TextLength divided by it. Assigning the Double to Integer rounds, and
    ''' the comparison adds one when it rounded down: 2.3 becomes 2 then 3, 2.6 becomes 3 and stays
    ''' 3. A zero length returns 0.
    ''' </summary>
    Private Function msgcount()
        Dim cntCharacters As Integer = clsSMSPack.oneSMSLen
        Dim segCount As Integer = 0
        Dim cntSMSSeg As Double
        If Len(rtxtSMS.Text) > clsSMSPack.oneSMSLen Then
            cntCharacters = clsSMSPack.segSMSLen
        End If
        lblSMSCount.Text = 0
        If cntCharacters > 0 Then
            cntSMSSeg = rtxtSMS.TextLength / cntCharacters
            segCount = cntSMSSeg
            If cntSMSSeg > segCount Then
                Return segCount + 1
            Else
                Return segCount
            End If
        Else
            Return segCount
        End If
    End Function

    ''' <summary>
    ''' The recipient count shown is simply the number of rows in dtmembSMS.
    ''' </summary>
    Private Sub membCount()
        membCnt = 0
        membCnt = dtmembSMS.Rows.Count
        lblSendTo.Text = membCnt
    End Sub
    ''' <summary>
    ''' Sums MsgCount over all rows and skips DBNull. The column is untyped (String), so each value
    ''' is converted when added.
    ''' </summary>
    Private Sub countTotSMS()
        totMsgCnt = 0
        For i As Integer = 0 To dtmembSMS.Rows.Count - 1
            If IsDBNull(dtmembSMS.Rows(i).Item("MsgCount")) = False Then
                totMsgCnt += dtmembSMS.Rows(i).Item("MsgCount")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Calls fillSMS for every row in order, from 0 to the last.
    ''' </summary>
    Private Sub contentFill()
        Dim i As Integer
        For i = 0 To dtmembSMS.Rows.Count - 1
            fillSMS(i, dtmembSMS)
        Next
    End Sub

#End Region

#Region "Table Column Add of SMS"

    ''' <summary>
    ''' Clear removes rows only. The columns are created as strings, and their names must match what
    ''' fillSMS and countTotSMS read, such as MsgCount.
    ''' </summary>
    Private Sub dtMembSMSColAdd()
        With dtmembSMS
            .Clear()
            .Columns.Add("MembershipNo")
            .Columns.Add("Salutation")
            .Columns.Add("Name")
            .Columns.Add("PermanentAddress")
            .Columns.Add("PresentAddress")
            .Columns.Add("Area")
            .Columns.Add("District")
            .Columns.Add("DOB")
            .Columns.Add("OfficeAddress")
            .Columns.Add("Designation")
            .Columns.Add("Qualification")
            .Columns.Add("BloodGroup")
            .Columns.Add("MobileNo")
            .Columns.Add("ResPhone")
            .Columns.Add("OfficePhone")
            .Columns.Add("Religion")
            .Columns.Add("Caste")
            .Columns.Add("Email")
            .Columns.Add("MemberType")
            .Columns.Add("Occupation")
            .Columns.Add("Information1")
            .Columns.Add("Information2")
            .Columns.Add("Information4")
            .Columns.Add("Information5")
            .Columns.Add("Information6")
            .Columns.Add("DOJ")
            .Columns.Add("MemberId")
            .Columns.Add("SMS")
            .Columns.Add("MobCount")
            .Columns.Add("MsgLen")
            .Columns.Add("MsgCount")
        End With
    End Sub

#End Region


End Class
