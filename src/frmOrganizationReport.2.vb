' Organization report form logic: resets the filter screen, builds in-memory tables for SMS
' placeholders and member details, keeps custom multi-select filter choices, and checks grid
' selections before SMS or email. init builds the schemas of dsCustom, ds and dtmembSMS before
' refreshForm, which clears dsCustom.Tables(0) rows and so needs that table to exist. A custom
' filter goes through showSelectCustom (places the panel), listCheck (fills lstCustom and re-ticks
' saved Ids), customOKk (packs ticked Ids into strarray and sets index) and customAdd (stores a
' Name IN(...) condition). The fields arrayId, strarray, index and dsCustom are shared across
' these steps, so customAdd must run after customOKk has set index.
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class frmOrganizationReport
    Inherits System.Windows.Forms.Form


    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFromDOR.ValueChanged

    End Sub
    ''' <summary>
    ''' Returns False while the custom-selection panel is open, so a pending multi-select must be
    ''' confirmed or cancelled first; focus goes to the panel's OK button.
    ''' </summary>
    Private Function isViewable() As Boolean
        If pnlCustom.Visible = True Then
            uMsgE("Click OK Or Cancel")
            btnCustomOK.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' True only when both clsSMSPack checks pass; the balance check is not reached when the
    ''' provider check fails.
    ''' </summary>
    Private Function isValidSMS() As Boolean
        If clsSMSPack.activeProvider() = False Then
            Return False
        End If
        If Not clsSMSPack.showSMSBalance() Then
            Return False
        End If
        Return True
    End Function
    Private Sub initForm()
        showTitleIcon(Me)
    End Sub
    ''' <summary>
    ''' Order matters: customok creates dsCustom.Tables(0), which refreshForm clears, and the two
    ''' schema builders must run before any rows are written into ds or dtmembSMS.
    ''' </summary>
    Private Sub init()
        initForm()
        customok()
        listLoad()
        dtMembSMSColAdd()
        dsColAdd()

        initCombo()
        refreshForm()
    End Sub
    ''' <summary>
    ''' Resets the SMS tab; flagload stays 0 while cmbFormat is deselected and refilled and goes
    ''' back to 1 afterwards, and cntArray is left with a single element.
    ''' </summary>
    Private Sub smsTabRefresh()
        ''SMS TAB
        rtxtSMS.Clear()
        flagload = 0
        cmbFormat.SelectedIndex = -1
        msgStrg = ""
        fStr = ""
        eStr = ""
        startStr = ""
        endStr = ""
        gSelMessageReturnId = -1
        ' Only formats whose FormName is null are loaded into cmbFormat.
        ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormName is null ", cmbFormat, conMember, False, False, 2, "")
        flagload = 1
        lblMsgCount.Text = 0
        rtxtSMSContent.Clear()
        tblFormatSettings.Enabled = True
        rtxtSMS.ReadOnly = False
        rtxtSMSContent.Visible = False
        rtxtSMS.BackColor = Color.White
        ReDim cntArray(0)
    End Sub
    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        ' Combo coordinates are relative to GroupBox1, so the group box offset is added to place
        ' the panel just under the combo in form coordinates, e.g. cbo.Left 10, GroupBox1.Left 20
        ' gives x = 30, and y = cbo.Top + cbo.Height + GroupBox1.Top.
        pnlCustom.Location = New Point(cbo.Left + Me.GroupBox1.Left, cbo.Top + cbo.Height + GroupBox1.Top)
        pnlCustom.BringToFront()
    End Sub
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        lstCustom.Items.Clear()
        ' Combo items 0 and 1 are skipped. SubItems.Add appends after the default first subitem,
        ' so SubItems(1) gets Item(0) and SubItems(2) gets Item(1), matching the Select/Id/Name
        ' columns set by listLoad.
        For i As Integer = 2 To cbo.Items.Count - 1
            Dim itmX As New ListViewItem
            itmX.SubItems.Add(cbo.Items(i).Item(0))
            itmX.SubItems.Add(cbo.Items(i).Item(1))
            lstCustom.Items.Add(itmX)
        Next

        ' Finds the saved comma-joined Id string for this filter name; if several rows share the
        ' name, the last one wins.
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                arrayId = Split(dsCustom.Tables(0).Rows(i).Item("Id"), ",")
            End If
        Next
        If Not IsNothing(arrayId) Then
            ' Ticks each list row whose Id text equals one of the saved Ids, restoring the
            ' previous selection.
            For i As Integer = 0 To arrayId.Length - 1
                For j As Integer = 0 To lstCustom.Items.Count - 1
                    If arrayId(i) = lstCustom.Items(j).SubItems(1).Text Then
                        lstCustom.Items(j).Checked = True

                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Joins value(0) through value(index - 1) with commas, using the shared index set by
    ''' customOKk; e.g. index 3 and values 4, 7, 9 with Name "Area" give Id "4,7,9" and Condition
    ''' "Area IN(4,7,9) ".
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)

        ' Committing pending changes first means rows marked deleted are gone, so Rows.Count
        ' equals the position of the row added next and indicator addresses it.
        dsCustom.AcceptChanges()
        Dim indicator As Integer
        Dim valu As String
        Dim condition As String
        For i As Integer = 0 To index - 1
            If i = 0 Then
                valu = value(i)
            Else
                valu = valu & "," & value(i)
            End If
        Next


        condition = Name & " IN(" & valu & ") "
        indicator = dsCustom.Tables(0).Rows.Count()
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(indicator).Item("Name") = Name
        dsCustom.Tables(0).Rows(indicator).Item("Condition") = condition
        dsCustom.Tables(0).Rows(indicator).Item("Id") = valu
    End Sub
    ''' <summary>
    ''' Grows strarray to the list size when needed (it never shrinks), clears it, then packs the
    ''' ticked Ids to the front; e.g. five items with items 1 and 4 ticked fill strarray(0) and
    ''' strarray(1) and leave index at 2.
    ''' </summary>
    Private Sub customOKk()

        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(i).Checked = True Then
                strarray(index) = lstCustom.Items(i).SubItems(1).Text
                index = index + 1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Builds 15 placeholder rows (0 to 14) whose Code tokens name columns of dtmembSMS; Code1
    ''' starts blank for every row.
    ''' </summary>
    Private Sub content()
        For i As Integer = 0 To 14
            ds.Tables(0).Rows.Add()
        Next
        ds.Tables(0).Rows(0).Item("Code") = "{MembershipNo}"
        ds.Tables(0).Rows(1).Item("Code") = "{Name}"
        ds.Tables(0).Rows(2).Item("Code") = "{PermanentAddress}"
        ds.Tables(0).Rows(3).Item("Code") = "{Area}"
        ds.Tables(0).Rows(4).Item("Code") = "{District}"
        ds.Tables(0).Rows(5).Item("Code") = "{MobNo}"
        ds.Tables(0).Rows(6).Item("Code") = "{Email}"
        ds.Tables(0).Rows(7).Item("Code") = "{MemberType}"
        ds.Tables(0).Rows(8).Item("Code") = "{Date of joining}"
        ds.Tables(0).Rows(9).Item("Code") = "{Information1}"
        ds.Tables(0).Rows(10).Item("Code") = "{Information2}"
        ds.Tables(0).Rows(11).Item("Code") = "{Information4}"
        ds.Tables(0).Rows(12).Item("Code") = "{Information5}"
        ds.Tables(0).Rows(13).Item("Code") = "{Information6}"
        ds.Tables(0).Rows(14).Item("Code") = "{PhoneNo}"
        For i As Integer = 0 To 14
            ds.Tables(0).Rows(i).Item("Code1") = ""
        Next
    End Sub

    ''' <summary>
    ''' Each comma-separated piece is kept only if it parses as a Long, so only digits reach the IN
    ''' list; e.g. "12, 5,x" becomes "12,5". Only members with TypeOfMember 'O' are returned, sorted
    ''' by name, with the preferred contact and preferred email joined in.
    ''' </summary>
    Private Function addMembDetails(ByVal membId As String)
        Dim strSql As String
        Dim dtMemdetails As New DataTable
        Dim safeIds As New List(Of String)
        For Each idPart As String In Split(membId, ",")
            Dim idValue As Long
            If Long.TryParse(Trim(idPart), idValue) Then safeIds.Add(idValue.ToString())
        Next
        strSql = "SELECT  Member.MemberId,MemberName,MembershipNo,PermanentAdress,MobNo,EmailId,ResPhone,Area,District,MemberType,Information1,Information2,Information4,Information5,Information6,DOJ" & _
                 " FROM Member " & _
                 "Left OUTER JOIN MemberContacts on (MemberContacts.MemberId=Member.MemberId and PreferedContact='Y') " & _
                 "LEFT OUTER JOIN AreaMaster ON AreaMaster.AreaId =Member.AreaId  LEFT OUTER JOIN  DistrictMaster " & _
                 "ON DistrictMaster.DistrictId =Member.DistrictId  LEFT OUTER JOIN Information1Master" & _
                 " ON Information1Master.Information1Id =Member.Information1Id " & _
                 " LEFT OUTER JOIN Information2Master ON Information2Master.Information2Id =Member.Information2Id " & _
                 " LEFT OUTER JOIN Information3Master ON Information3Master.Information3Id =Member.Information3Id  " & _
                 " LEFT OUTER JOIN MemberEmail ON (MemberEmail.MemberId=Member.MemberId and PrefredId='Y')" & _
                 " LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId " & _
                 "WHERE TypeOfMember='O' AND Member.MemberId IN (" & String.Join(",", safeIds) & ") ORDER BY MemberName"

        Return getDataTable(strSql, conMember, Nothing)
    End Function

    ''' <summary>
    ''' Rows are written by position i, so dtmembSMS is expected to be empty on entry; then row i is
    ''' exactly the row just added. SMS starts empty, MobCount at 1, and MsgLen and MsgCount at 0.
    ''' </summary>
    Private Sub fillmembSMSDetails(ByVal membId As String)
        Dim dtMemdetails As New DataTable
        dtMemdetails = addMembDetails(membId)
        For i As Integer = 0 To dtMemdetails.Rows.Count - 1
            dtmembSMS.Rows.Add()
            dtmembSMS.Rows(i).Item("MembershipNo") = dtMemdetails.Rows(i).Item("MembershipNo")
            dtmembSMS.Rows(i).Item("Name") = dtMemdetails.Rows(i).Item("MemberName")
            dtmembSMS.Rows(i).Item("PermanentAddress") = dtMemdetails.Rows(i).Item("PermanentAdress")
            dtmembSMS.Rows(i).Item("Area") = dtMemdetails.Rows(i).Item("Area")
            dtmembSMS.Rows(i).Item("District") = dtMemdetails.Rows(i).Item("District")
            dtmembSMS.Rows(i).Item("MobNo") = dtMemdetails.Rows(i).Item("MobNo").ToString
            dtmembSMS.Rows(i).Item("Email") = dtMemdetails.Rows(i).Item("EmailId")
            dtmembSMS.Rows(i).Item("MemberType") = dtMemdetails.Rows(i).Item("MemberType")
            dtmembSMS.Rows(i).Item("Date of joining") = dtMemdetails.Rows(i).Item("DOJ")
            dtmembSMS.Rows(i).Item("Information1") = dtMemdetails.Rows(i).Item("Information1")
            dtmembSMS.Rows(i).Item("Information2") = dtMemdetails.Rows(i).Item("Information2")
            dtmembSMS.Rows(i).Item("Information4") = dtMemdetails.Rows(i).Item("Information4")
            dtmembSMS.Rows(i).Item("Information5") = dtMemdetails.Rows(i).Item("Information5")
            dtmembSMS.Rows(i).Item("Information6") = dtMemdetails.Rows(i).Item("Information6")
            dtmembSMS.Rows(i).Item("PhoneNo") = dtMemdetails.Rows(i).Item("ResPhone")
            dtmembSMS.Rows(i).Item("MemberId") = dtMemdetails.Rows(i).Item("MemberId")
            dtmembSMS.Rows(i).Item("SMS") = ""
            dtmembSMS.Rows(i).Item("MobCount") = 1
            dtmembSMS.Rows(i).Item("MsgLen") = 0
            dtmembSMS.Rows(i).Item("MsgCount") = 0
        Next


    End Sub

    ''' <summary>
    ''' Removes every stored condition for this filter name; the final AcceptChanges makes the
    ''' deletions final, so later Rows.Count and index writes in customAdd see only live rows.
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
    ''' Drops all tables in ds and rebuilds a single Code/Code1 table holding the placeholder rows.
    ''' </summary>
    Private Sub dsColAdd()
        ds.Tables.Clear()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("Code")
        ds.Tables(0).Columns.Add("Code1")
        content()
    End Sub
    ''' <summary>
    ''' Clear removes rows but not columns, so a second call on the same table would fail when
    ''' adding a column name that already exists.
    ''' </summary>
    Private Sub dtMembSMSColAdd()

        dtmembSMS.Clear()
        dtmembSMS.Columns.Add("MembershipNo")
        dtmembSMS.Columns.Add("Name")
        dtmembSMS.Columns.Add("PermanentAddress")
        dtmembSMS.Columns.Add("Area")
        dtmembSMS.Columns.Add("District")
        dtmembSMS.Columns.Add("MobNo")
        dtmembSMS.Columns.Add("Email")
        dtmembSMS.Columns.Add("MemberType")
        dtmembSMS.Columns.Add("Date of Joining")
        dtmembSMS.Columns.Add("Information1")
        dtmembSMS.Columns.Add("Information2")
        dtmembSMS.Columns.Add("Information4")
        dtmembSMS.Columns.Add("Information5")
        dtmembSMS.Columns.Add("Information6")
        dtmembSMS.Columns.Add("PhoneNo")
        dtmembSMS.Columns.Add("MemberId")
        dtmembSMS.Columns.Add("SMS")
        dtmembSMS.Columns.Add("MobCount")
        dtmembSMS.Columns.Add("MsgLen")
        dtmembSMS.Columns.Add("MsgCount")
    End Sub

    ''' <summary>
    ''' The Id column has width 0, which hides it while still keeping each Id in SubItems(1) for
    ''' listCheck and customOKk.
    ''' </summary>
    Private Sub listLoad()
        lstCustom.Columns.Clear()
        lstCustom.CheckBoxes = True
        lstCustom.Columns.Add("Select", 18)
        lstCustom.Columns.Add("Id", 0)
        lstCustom.Columns.Add("Name", 160)
        lstCustom.GridLines = False
        lstCustom.MultiSelect = False
        lstCustom.FullRowSelect = True
        lstCustom.View = View.Details
        lstCustom.HeaderStyle = ColumnHeaderStyle.None
    End Sub
    ''' <summary>
    ''' Clear empties data only and Tables.Add appends a table on each call; the code only ever
    ''' reads Tables(0).
    ''' </summary>
    Private Sub customok()
        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub
    ''' <summary>
    ''' An empty wMsg reloads all six lookup combos; a tag reloads just one, e.g. "&lt;DISTRICT&gt;"
    ''' refreshes cboDistrict only.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        If wMsg = "<AREA>" Or wMsg = "" Then
            ucbofillAdvanced("AreaId", "Area", "AreaMaster", cboArea, conMember, True, True, False, False, "''", "Asc")
        End If
        If wMsg = "<DISTRICT>" Or wMsg = "" Then
            ucbofillAdvanced("DistrictId", "District", "DistrictMaster", cboDistrict, conMember, True, True, False, False, "''", "Asc")
        End If

        If wMsg = "<MEMBERTYPE>" Or wMsg = "" Then
            ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", cboMemberType, conMember, True, True, False, False, "''", "Asc")
        End If

        If wMsg = "<INFORMATION1>" Or wMsg = "" Then
            ucbofillAdvanced("Information1Id", "Information1", "Information1Master", ddlInformation1, conMember, True, True, False, False, "''", "Asc")
        End If

        If wMsg = "<INFORMATION2>" Or wMsg = "" Then
            ucbofillAdvanced("Information2Id", "Information2", "Information2Master", ddlInformation2, conMember, True, True, False, False, "''", "Asc")
        End If
        If wMsg = "<INFORMATION3>" Or wMsg = "" Then
            ucbofillAdvanced("Information3Id", "Information3", "Information3Master", ddlInformation3, conMember, True, True, False, False, "''", "Asc")
        End If

    End Sub
    Private Sub refreshForm()
        ChkDOJ.Focus()
        cboArea.SelectedValue = -9999L
        cboDistrict.SelectedValue = -9999L
        cboMemberType.SelectedValue = -9999L
        ddlInformation1.SelectedValue = -9999L
        ddlInformation2.SelectedValue = -9999L
        rbtnAll.Checked = True
        ' The selected radio button is shown in bold and the others in regular weight.
        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        ChkDOJ.Checked = False
        ChkDOR.Checked = False
        ' Both date checkboxes are cleared and all four date pickers are disabled to match.
        uEnableControls(False, dtpFromDOJ, dtpToDOJ, dtpFromDOR, dtpToDOR)
        dsCustom.Tables(0).Rows.Clear()
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        chkCustomSelectAll.Checked = False

        informCaption()
        initGrid()
        tbSendSms.Visible = False
        ''GLOBALS
        firstMember = 0
        chkSelectAll.Visible = False
        chkSelectAll.Checked = False
        lblMsgCount.Visible = False
        mobFlag = False
        mailFlag = False
    End Sub
    ''' <summary>
    ''' Stops at the first ticked row; a cell counts as ticked when its value is True,
    ''' CheckState.Checked or 1.
    ''' </summary>
    Private Function isValidCheck() As Boolean
        Dim count As Integer
        For iRowIndex As Integer = 0 To dgvMember.Rows.Count - 1
            With dgvMember.Item(0, iRowIndex)
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then
                    count = count + 1
                    Exit For
                End If
            End With
        Next
        If count = 0 Then
            Return False

        Else
            Return True
        End If


    End Function
    ''' <summary>
    ''' An empty result reports "No data found"; a result with no ticked row reports "Select Name"
    ''' and highlights the current row's checkbox cell; otherwise returns True.
    ''' </summary>
    Private Function isValidSMSorEmail() As Boolean


        If dtMember.Rows.Count = 0 Then
            uMsgE("No data found")
            isValidSMSorEmail = False
            btnView.Focus()
        ElseIf isValidCheck() = False Then
            uMsgE("Select Name")
            isValidSMSorEmail = False
            dgvMember.Focus()
            dgvMember.CurrentRow.Selected = True
            dgvMember.CurrentRow.Cells(0).Selected = True

            Exit Function
        Else
            isValidSMSorEmail = True
        End If
        Return isValidSMSorEmail

    End Function
End Class
