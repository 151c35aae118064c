' Lists members whose date of birth has the day and month of a chosen date, filtered by area,
' district and member type, and sends ticked members an SMS or email built from a stored format. A
' combo's custom entry opens a checked list whose picks dsCustom keeps as IN conditions for
' fillGrid's WHERE clause. fillGrid fills dtMember and the grid, and the SMS button loads the
' ticked members into dtmembSMS. A chosen format splits into startStr, an editable body and
' endStr, and fillSMS substitutes each member's values for the tokens in ds. Sends respect the SMS
' balance and are logged to timestamped files.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Windows.Forms
Imports System.Web
Imports System.Net
Imports System.IO
Public Class frmBirthdayReport
    Implements IObserver

    ''' <summary>
    ''' Number of ticked ids that customOKk stored at the front of strarray. customAdd joins exactly
    ''' that many entries, so customOKk must run before customAdd.
    ''' </summary>
    Dim index As Integer
    ''' <summary>
    ''' Column positions in dgvMember. The check box column is inserted at 0 and the header array in
    ''' initGrid fills 1 to 11 in this same order, so changing one constant without reordering that
    ''' array puts values under the wrong headers.
    ''' </summary>
    Private Const cxCheckBox As Byte = 0
    Private Const cxMemberId As Byte = 1
    Private Const cxSlNo As Byte = 2
    Private Const cxMemberName As Byte = 3
    Private Const cxMembershipNo As Byte = 4
    Private Const cxInfo4 As Byte = 5
    Private Const cxInfo5 As Byte = 6
    Private Const cxInfo6 As Byte = 7
    Private Const cxAddress As Byte = 8
    Private Const cxPhone As Byte = 9
    Private Const cxResponsibility As Byte = 10
    Private Const cxEmailId As Byte = 11

    ''' <summary>
    ''' Guards the combo and format-list change handlers, which act only while it is 1. It stays 0
    ''' until init finishes and is set to 0 around list refills, so programmatic selection changes
    ''' neither open the custom panel nor rebuild the message.
    ''' </summary>
    Dim flagload As Integer
    ''' <summary>
    ''' Rows returned by the last fillGrid query. refreshGrid empties it, and btnPrint_Click and
    ''' isValidSMS refuse to go on when it has no rows, so changing a filter forces a new View
    ''' before printing or sending.
    ''' </summary>
    Public dtMember As New DataTable
    Public strResponsibility As String = "NO"
    Public strMobile As String = "NO"
    Public strResPh As String = "NO"
    Public strOfficePh As String = "NO"
    Public strPermanentAddr As String = "NO"
    Public strPresentAddr As String = "NO"
    Public strOfficeAddr As String = "NO"
    Public strInfo4 As String = "NO"
    Public strInfo5 As String = "NO"
    Public strInfo6 As String = "NO"
    ''''''''''''''''''''''''''''''''SMS'''''''''''''''
    Dim ctrl As ComboBox
    ''' <summary>
    ''' Together with ctrl, the combo whose custom panel is open, this holds the clscustomarray name
    ''' (Area, District or MemberType) that the panel edits. btnCustomOK_Click uses it to pick which
    ''' dsCustom row to replace, and btnCustomCancel_Click uses it to check whether a row already
    ''' exists.
    ''' </summary>
    Dim cmbString As String
    ''' <summary>
    ''' Registry setting read by informCaption. When it equals the fixed marker string compared
    ''' against throughout the form, the SMS button is disabled and the grid's check box column and
    ''' select-all box are hidden.
    ''' </summary>
    Dim smsOption As String
    Dim clsSMSPack As New clsSMSPack
    Dim clsDataset As New clsDataset
    Dim msgString As String
    ''' <summary>
    ''' Per-member copies of startStr and endStr after fillSMS has replaced the tokens.
    ''' rtxtSMSContent_TextChanged reuses them to rebuild the preview around an edited body.
    ''' </summary>
    Dim fStr As String
    Dim eStr As String
    ''' <summary>
    ''' Raw CustomContent of the chosen format, used whole as the message when the format has no
    ''' body row.
    ''' </summary>
    Dim msgStrg As String
    ''' <summary>
    ''' sendMsg does nothing unless this is True. btnSend_Click sets it just before sending and
    ''' clears it afterwards.
    ''' </summary>
    Dim sendSMS As Boolean = False
    ''' <summary>
    ''' Row of dtmembSMS currently previewed in rtxtSMS. prevContact and nextContact move it by one,
    ''' within 0 to Rows.Count - 1.
    ''' </summary>
    Dim firstMember As Integer
    Dim membCnt As Integer
    ''' <summary>
    ''' One row per ticked member, holding the fields a message may use. fillSMS reads its first 26
    ''' columns by position, so they must line up with the token rows of ds; the last columns carry
    ''' the built text and its counts.
    ''' </summary>
    Dim dtmembSMS As New DataTable
    ''' <summary>
    ''' Template text before and after the editable body. retriveDatas and
    ''' cmbFormat_SelectedIndexChanged build them, and fillSMS copies them into fStr and eStr for
    ''' each member.
    ''' </summary>
    Dim startStr As String
    Dim endStr As String
    ''' <summary>
    ''' Editable body of the message. fillSMS places it unchanged between the substituted start and
    ''' end text, so tokens typed into the body are not replaced.
    ''' </summary>
    Dim strReplace As String
    Dim cntArray(1) As Integer
    ''' <summary>
    ''' Set when a recipient is skipped or a send fails, so a warning can be shown after the batch.
    ''' Every cancel, refresh or selection change clears both flags.
    ''' </summary>
    Dim mobFlag As Boolean
    Dim mailFlag As Boolean
    ''' <summary>
    ''' Token table built by dsColAdd: 26 rows whose Code holds a {…} token and whose Code1 holds
    ''' the current member's value for it.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Sum of MsgCount over dtmembSMS, that is, the number of message parts the batch would use.
    ''' </summary>
    Dim totMsgCnt As Integer
    Dim cntCont As Integer
    ''' <summary>
    ''' Log writer that is open only during a send. sendMsg and contentFillEmail write to it, and
    ''' btnSend_Click closes it after the batch.
    ''' </summary>
    Dim w As StreamWriter
    ''' <summary>
    ''' Parts already counted in the current batch. sendMsg compares this plus the next member's
    ''' parts against the balance, and btnSend_Click resets it to 0.
    ''' </summary>
    Dim msgSend As Integer = 0
    Dim clscustomarray As New clsCustomArray
    ''' <summary>
    ''' Custom conditions, at most one row per combo because contentDelete runs before customAdd.
    ''' Each row holds Name, an SQL condition, and the comma-joined ids used to re-tick the list.
    ''' </summary>
    Dim dsCustom As New DataSet
    Dim strarray(100) As Integer
    ''' <summary>
    ''' Ids last saved for the combo whose list is being shown, as strings split from the Id column
    ''' of dsCustom.
    ''' </summary>
    Dim arrayId As Array
    ''' <summary>
    ''' Set to 1 while code changes chkCustomSelectAll, so that its handler does not tick or untick
    ''' every list item in response.
    ''' </summary>
    Dim chkLod As Integer
    ''' <summary>
    ''' Heading texts that btnView_Click builds from the current filters and exposes as public
    ''' fields. An empty string means that filter was not a single value.
    ''' </summary>
    Public strMemtype As String = ""
    Public strfrmDOB As String = ""
    Public strPLString As String = ""
    Public strArea As String = ""
    Public strDistrict As String = ""
    Private Const cnstFormCaption As String = "Birth Day Report"
#Region "Initialization"
    ''' <summary>
    ''' The order matters. dsCustom's table must exist before refreshForm clears its rows, ds must
    ''' hold the token rows before any fillSMS, and the combos must be filled before refreshForm
    ''' selects their -9999 entries.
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
    Private Sub initForm()
        showTitleIcon(Me)
    End Sub
    ''' <summary>
    ''' An empty wMsg refills all three combos; an observer message refills only the combo it names
    ''' and leaves the others as they are. listCheck treats the first two items of each combo as
    ''' fixed entries, and the form reads SelectedValue -9999 as no filter and -9998 as a custom
    ''' selection.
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

    End Sub
    ''' <summary>
    ''' Reads the information captions from the registry and falls back to Information1 to
    ''' Information6 for any that are empty. Captions 4 to 6 become grid headers, so this must run
    ''' before initGrid, as refreshForm does.
    ''' </summary>
    Private Sub informCaption()
        gShowInfo4 = CBool(getRegistry("SHOW_INFO4_IN_SELECTWINDOW"))
        gShowInfo5 = CBool(getRegistry("SHOW_INFO5_IN_SELECTWINDOW"))
        gShowInfo6 = CBool(getRegistry("SHOW_INFO6_IN_SELECTWINDOW"))
        gInfo1Caption = getRegistry("INFORMATION1CAPTION")
        gInfo2Caption = getRegistry("INFORMATION2CAPTION")
        gInfo3Caption = getRegistry("INFORMATION3CAPTION")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        If gInfo1Caption = vbNullString Then
            gInfo1Caption = "Information1"
        End If
        If gInfo2Caption = vbNullString Then
            gInfo2Caption = "Information2"
        End If
        If gInfo3Caption = vbNullString Then
            gInfo3Caption = "Information3"
        End If
        If gInfo4Caption = vbNullString Then
            gInfo4Caption = "Information4"
        End If
        If gInfo5Caption = vbNullString Then
            gInfo5Caption = "Information5"
        End If
        If gInfo6Caption = vbNullString Then
            gInfo6Caption = "Information6"
        End If
        ' The same marker comparison hides the check box column in initGrid and fillGrid, so SMS
        ' selection and the SMS button are switched off together.
        smsOption = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
        If smsOption = "}xƒŠ|" Then
            btnSMS.Enabled = False
        Else
            btnSMS.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the message composer to its empty state. The format list shows only CustomFormat
    ''' rows whose FormName is null.
    ''' </summary>
    Private Sub smsTabRefresh()
        rtxtSMS.Clear()
        ' flagload stays 0 while the selection is cleared and the list refilled, so
        ' cmbFormat_SelectedIndexChanged does not build a message from a half-loaded list.
        flagload = 0
        cmbFormat.SelectedIndex = -1
        sendSMS = False
        msgStrg = ""
        fStr = ""
        eStr = ""
        startStr = ""
        endStr = ""
        gSelMessageReturnId = -1
        ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormName is null ", cmbFormat, conMember, False, False, 2, "")
        flagload = 1
        lblMsgCount.Text = 0
        rtxtSMSContent.Clear()
        tblFormatSettings.Enabled = True
        rtxtSMS.ReadOnly = False
        rtxtSMSContent.Visible = False
        rtxtSMS.BackColor = System.Drawing.Color.White
        ReDim cntArray(0)
    End Sub
    ''' <summary>
    ''' Clears every filter: -9999 is the no-filter entry, the birthday defaults to today, and all
    ''' custom conditions and saved ids are dropped. When flagload is already 1, setting the combos
    ''' also runs their change handlers, which delete conditions and blank the grid.
    ''' </summary>
    Private Sub refreshForm()
        cboArea.SelectedValue = -9999L
        cboDistrict.SelectedValue = -9999L
        cboMemberType.SelectedValue = -9999L
        dtpBirthday.Value = Now.Date
        dsCustom.Tables(0).Rows.Clear()
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        chkCustomSelectAll.Checked = False
        informCaption()
        initGrid()
        tbSendSms.Visible = False
        smsTabRefresh()
        firstMember = 0
        chkSelectAll.Visible = False
        chkSelectAll.Checked = False
        lblMsgCount.Visible = False
        rbtSMS.Checked = True
        mobFlag = False
        mailFlag = False
    End Sub
#End Region
#Region "Grid, Combo"
    ''' <summary>
    ''' The combo's coordinates are relative to GroupBox1, so the group box offset is added to place
    ''' the panel directly under the combo on the form.
    ''' </summary>
    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        pnlCustom.Location = New Point(cbo.Left + GroupBox1.Left, cbo.Top + cbo.Height + GroupBox1.Top)
        pnlCustom.BringToFront()
    End Sub
    ''' <summary>
    ''' Column 1 has width 0, so member ids stay hidden. customOKk and listCheck read the id from
    ''' SubItems(1), and the visible name is SubItems(2) because each new item starts with an empty
    ''' first sub-item.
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
#End Region
#Region "Custom Selection"
    ''' <summary>
    ''' Collects the ids of ticked items into strarray and leaves their count in index. strarray starts
    ''' with 101 slots and grows to fit the list when it has more items.
    ''' </summary>
    Private Sub customOKk()
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For sl As Integer = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(sl).Checked = True Then
                ' The id text is converted to Integer on assignment, and customAdd later joins
                ' these numbers into the condition.
                strarray(index) = lstCustom.Items(sl).SubItems(1).Text
                index = index + 1
            End If
        Next


    End Sub
    ''' <summary>
    ''' Creates the condition table once, at init. fillGrid reads the condition by position
    ''' (Item(1)), so Condition must stay the second column.
    ''' </summary>
    Private Sub customok()
        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub
    ''' <summary>
    ''' Removes every condition saved under Name, then AcceptChanges commits the removal so that
    ''' later counts see only the remaining rows.
    ''' </summary>
    Private Sub contentDelete(ByVal Name As String)
        For delete As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(delete).Item("Name") = Name Then
                dsCustom.Tables(0).Rows(delete).Delete()
            End If
        Next
        dsCustom.AcceptChanges()

    End Sub
    ''' <summary>
    ''' Joins the first index entries of value with commas and stores Name IN(list) as the
    ''' condition. For index 2 and values 3 and 7 it stores Id "3,7" and the condition "&lt;Name&gt;
    ''' IN(3,7) ". fillGrid prefixes "Member.", so Name must be a Member column. Callers reach this
    ''' only when index is above 0.
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)
        Dim strCondition As String
        ' Commits earlier changes so that the row count used as the new row's index is current.
        dsCustom.AcceptChanges()
        Dim str As String
        Dim idIndex As Integer
        For sl As Integer = 0 To index - 1
            If sl = 0 Then
                str = value(sl)
            Else
                str = str & "," & value(sl)
            End If
        Next
        strCondition = Name & " IN(" & str & ") "
        idIndex = dsCustom.Tables(0).Rows.Count
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(idIndex).Item("Name") = Name
        dsCustom.Tables(0).Rows(idIndex).Item("Condition") = strCondition
        dsCustom.Tables(0).Rows(idIndex).Item("Id") = str
    End Sub

    ''' <summary>
    ''' Rebuilds the checked list from the combo's items, skipping the first two fixed entries, with
    ''' column 0 of each item as the id and column 1 as the name. It then re-ticks the ids saved for
    ''' Name, so reopening the panel shows the earlier choice.
    ''' </summary>
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        lstCustom.Items.Clear()
        For i As Integer = 2 To cbo.Items.Count - 1
            Dim itm As New ListViewItem
            itm.SubItems.Add(cbo.Items(i)(0))
            itm.SubItems.Add(cbo.Items(i)(1))
            lstCustom.Items.Add(itm)
        Next
        For sl As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(sl).Item("Name") = Name Then
                ' Id holds the comma-joined ids written by customAdd. contentDelete keeps one row
                ' per name, so at most one match is expected.
                arrayId = Split(dsCustom.Tables(0).Rows(sl).Item("Id"), ",")
            End If
        Next

        If Not IsNothing(arrayId) Then
            For sl As Integer = 0 To arrayId.Length - 1
                For sll As Integer = 0 To lstCustom.Items.Count - 1
                    ' Both sides are strings, so ids are compared by text.
                    If arrayId(sl) = lstCustom.Items(sll).SubItems(1).Text Then

                        lstCustom.Items(sll).Checked = True

                    End If
                Next
            Next
        End If
    End Sub
#End Region
#Region "Grid fill"
    ''' <summary>
    ''' While the custom panel is open its choice is not yet stored, so actions that query or print
    ''' are blocked until the user presses OK or Cancel.
    ''' </summary>
    Private Function isViewable() As Boolean

        If pnlCustom.Visible = True Then
            uMsgE("Click OK Or Cancel")
            btnCustomOK.Focus()
            isViewable = False
        Else
            isViewable = True
        End If

    End Function
    ''' <summary>
    ''' Builds the WHERE clause from the filters, runs the query into dtMember and shows the result.
    ''' Starting with " 1=1 " lets every filter be appended with AND. A combo at -9999 (no filter)
    ''' or -9998 (custom) adds no equality test; custom picks arrive through dsCustom instead.
    ''' </summary>
    Private Sub fillGrid()
        Dim dta As New SqlDataAdapter
        Dim cmd As New SqlCommand
        Dim sql As String
        Dim strwhere As String = " 1=1 "
        With dgvMember
            ' Clearing and adding one blank row gives the grid a current cell, which the Selected
            ' reset below needs, and a first row that filldata overwrites.
            .Rows.Clear()
            .Rows.Add()
        End With
        If cboArea.SelectedValue <> -9999 And cboArea.SelectedValue <> -9998 Then
            strwhere = strwhere & " AND Member.AreaId =" & strSQL(cboArea.SelectedValue)
        End If
        If cboDistrict.SelectedValue <> -9999 And cboDistrict.SelectedValue <> -9998 Then
            strwhere = strwhere & " AND Member.DistrictId =" & strSQL(cboDistrict.SelectedValue)
        End If
        If cboMemberType.SelectedValue <> -9999 And cboMemberType.SelectedValue <> -9998 Then
            strwhere = strwhere & " AND Member.MemberTypeId=" & strSQL(cboMemberType.SelectedValue)
        End If
        ' Compares only the day and month of DOB and ignores the year, so members born in any year
        ' on the chosen day of the chosen month are listed.
        If dtpBirthday.Value <> Date.MinValue Then
            strwhere = strwhere & " AND DATEPART(d, DOB) = DATEPART(d, '" & Me.dtpBirthday.Value.ToString("yyyy-MM-dd") & "') AND DATEPART(m, DOB) = DATEPART(m,'" & Me.dtpBirthday.Value.ToString("yyyy-MM-dd") & "')"
        End If
        If dsCustom.Tables(0).Rows.Count > 0 Then
            ' Each stored condition, such as "<Name> IN(3,7) ", is appended as AND
            ' Member.<condition>, narrowing the result to the ticked ids.
            For sl As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                strwhere = strwhere & " AND Member." & dsCustom.Tables(0).Rows(sl).Item(1)
            Next
        End If
        sql = "SELECT Member.MemberId,MemberName,MembershipNo,Information4,Information5,Information6,"
        sql = sql & " PermanentAdress,PresentAddress,OfficeAddress,ResPhone,"
        sql = sql & " OfficePhone, Responsibility,CountryCode+MobNo AS Mobile,EmailId FROM Member "
        ' The left joins keep members who have no preferred mobile or email; for them Mobile and
        ' EmailId come back null. Mobile is also null when either CountryCode or MobNo is null,
        ' because + on a null operand yields null.
        sql = sql & " LEFT OUTER JOIN MemberMob ON (MemberMob.MemberId =Member.MemberId AND PrefredMob='Y')"
        sql = sql & " LEFT OUTER JOIN MemberEmail ON (MemberEmail.MemberId =Member.MemberId AND PrefredId='Y')"
        sql = sql & " LEFT OUTER JOIN ResponsibilityMaster ON ResponsibilityMaster.ResponsibilityId =Member.ResponsibilityId "
        sql = sql & " LEFT OUTER JOIN AreaMaster ON AreaMaster.AreaId =Member.AreaId "
        sql = sql & " LEFT OUTER JOIN DistrictMaster ON DistrictMaster.DistrictId =Member.DistrictId "
        sql = sql & " LEFT OUTER JOIN ReligionMaster ON ReligionMaster.ReligionId =Member .ReligionId "
        sql = sql & " LEFT OUTER JOIN CasteMaster ON CasteMaster.CasteId =Member .CasteId "
        sql = sql & " LEFT OUTER JOIN MaritalStatusMaster ON MaritalStatusMaster.MaritalStatusId =Member .MaritalStatusId "
        sql = sql & " LEFT OUTER JOIN Information1Master ON Information1Master.Information1Id =Member .Information1Id "
        sql = sql & " LEFT OUTER JOIN Information2Master ON Information2Master.Information2Id =Member .Information2Id "
        sql = sql & " LEFT OUTER JOIN Information3Master ON Information3Master.Information3Id =Member .Information3Id "
        sql = sql & " LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId "
        sql = sql & " LEFT OUTER JOIN BloodGroupMaster ON BloodGroupMaster.BloodGroupId =Member.BloodGroupId "
        sql = sql & " WHERE " & strwhere & " ORDER BY MemberName"
        cmd = New SqlCommand(sql, conMember)
        dta = New SqlDataAdapter(cmd)
        dtMember = New DataTable
        dta.Fill(dtMember)
        ' With no rows, the grid shows blank placeholder rows and the check box column stays
        ' hidden; filldata below then reports that nothing matched.
        If dtMember.Rows.Count = 0 Then
            refreshGrid()
        Else
            dgvMember.CurrentCell.Selected = False
            ' When there are rows, the check box column and select-all box appear unless the
            ' registry marker switches SMS off.
            If smsOption = "}xƒŠ|" Then
                dgvMember.Columns(0).Visible = False
                chkSelectAll.Visible = False
            Else
                dgvMember.Columns(0).Visible = True
                chkSelectAll.Visible = True
            End If
        End If
        ' The address column shows PresentAddress and the phone column shows the combined Mobile
        ' value.
        filldata(dtMember, "PresentAddress", "Mobile")
    End Sub

    ''' <summary>
    ''' Shows 12 blank placeholder rows, empties dtMember and hides selection. Filter changes call
    ''' this, so stale rows can be neither printed nor messaged until View runs again.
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

    ''' <summary>
    ''' Rebuilds every grid column. The check box column is inserted first so the header array lands
    ''' in positions 1 to 11, as named by the cx constants, and only that column is left editable.
    ''' It ends with refreshGrid, so the grid stays blank until filldata runs.
    ''' </summary>
    Private Sub initGrid()
        Dim addr As String = ""
        Dim phone As String = ""
        addr = "Present Address"
        phone = "Mobile No."
        With dgvMember
            .Columns.Clear()
            Dim ChkCol As New DataGridViewCheckBoxColumn
            .Columns.Insert(cxCheckBox, ChkCol)
            ChkCol.HeaderText = "Select "
            If smsOption = "}xƒŠ|" Then
                .Columns(0).Visible = False
                chkSelectAll.Visible = False
            Else
                .Columns(0).Visible = True
                chkSelectAll.Visible = True
            End If
            If smsOption = "}xƒŠ|" Then
                uDgdfillHeader(dgvMember, New String() {"MemberId", "Sl.No.", "Name", "Membership No.", gInfo4Caption, gInfo5Caption, gInfo6Caption, addr, phone, "Responsibility", "EmailId"})
            Else
                uDgdfillHeader(dgvMember, New String() {"MemberId", "Sl.No.", "Name", "Membership No.", gInfo4Caption, gInfo5Caption, gInfo6Caption, addr, phone, "Responsibility", "EmailId"})
            End If

            If smsOption = "}xƒŠ|" Then
                ' Each width array has one entry per column, starting with the check box column.
                uDgdSetColumnWidthAuto(dgvMember, New Double() {0, 0, 1, 2, 2, 0, 0, 0, 2, 2, 0, 0})
                dgvMember.Height = 275
            Else
                uDgdSetColumnWidthAuto(dgvMember, New Double() {1, 0, 1, 2, 2, 0, 0, 0, 0, 2, 0, 0})
                dgvMember.Height = 275
            End If

            udgdColumnAlign(dgvMember, Windows.Forms.DataGridViewContentAlignment.MiddleCenter, New Integer() {cxSlNo, cxCheckBox})
            udgdColumnAlign(dgvMember, Windows.Forms.DataGridViewContentAlignment.MiddleLeft, New Integer() {cxMemberId, cxMemberName, cxMembershipNo, cxInfo4, cxInfo5, cxInfo6, cxAddress, cxPhone, cxEmailId, cxResponsibility})
            udgdColumnNotSortable(dgvMember, New Integer() {cxSlNo, cxMemberId, cxMemberName, cxMembershipNo, cxInfo4, cxInfo5, cxInfo6, cxAddress, cxPhone, cxResponsibility, cxEmailId})
            .ColumnHeadersDefaultCellStyle.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold)
            For Each c In .Columns
                If c.Index <> cxCheckBox Then
                    c.ReadOnly = True
                Else
                    c.readonly = False
                End If
            Next
        End With
        refreshGrid()
    End Sub

    ''' <summary>
    ''' Copies dt into the grid by column name, reusing the rows already present and adding one
    ''' whenever the result runs past them. For 15 results after fillGrid left one row, 14 rows are
    ''' added. Serial numbers start at 1.
    ''' </summary>
    Private Sub filldata(ByVal dt As DataTable, ByVal address As String, ByVal phone As String)
        With dgvMember
            If dt.Rows.Count > 0 Then
                For slno As Integer = 0 To dt.Rows.Count - 1
                    If slno >= .Rows.Count Then
                        .Rows.Add()
                    End If
                    .Rows(slno).Cells(cxSlNo).Value = slno + 1
                    .Rows(slno).Cells(cxMemberId).Value = dt.Rows(slno).Item("MemberId")
                    .Rows(slno).Cells(cxMemberName).Value = dt.Rows(slno).Item("MemberName")
                    .Rows(slno).Cells(cxMembershipNo).Value = dt.Rows(slno).Item("MembershipNo")
                    .Rows(slno).Cells(cxInfo4).Value = dt.Rows(slno).Item("Information4")
                    .Rows(slno).Cells(cxInfo5).Value = dt.Rows(slno).Item("Information5")
                    .Rows(slno).Cells(cxInfo6).Value = dt.Rows(slno).Item("Information6")
                    .Rows(slno).Cells(cxAddress).Value = dt.Rows(slno).Item(address)
                    .Rows(slno).Cells(cxPhone).Value = dt.Rows(slno).Item(phone)
                    .Rows(slno).Cells(cxResponsibility).Value = dt.Rows(slno).Item("Responsibility")
                    .Rows(slno).Cells(cxEmailId).Value = dt.Rows(slno).Item("EmailId")
                Next
            Else
                uMsgE("No Data for Specified Condition")
            End If
        End With
    End Sub
#End Region
#Region "SMS"
    ''' <summary>
    ''' The column order is a contract with ds: fillSMS takes column i (0 to 25) as the value for
    ''' token row i. So MembershipNo pairs with {MembershipNo}, ResPhone with {PhoneNo} and DOJ with
    ''' {Date of joining}. Columns are added without a type, so they hold strings.
    ''' </summary>
    Private Sub dtMembSMSColAdd()
        dtmembSMS.Clear()
        dtmembSMS.Columns.Add("MembershipNo")
        dtmembSMS.Columns.Add("Salutation")
        dtmembSMS.Columns.Add("Name")
        dtmembSMS.Columns.Add("PermanentAddress")
        dtmembSMS.Columns.Add("PresentAddress")
        dtmembSMS.Columns.Add("Area")
        dtmembSMS.Columns.Add("District")
        dtmembSMS.Columns.Add("DOB")
        dtmembSMS.Columns.Add("OfficeAddress")
        dtmembSMS.Columns.Add("Designation")
        dtmembSMS.Columns.Add("Qualification")
        dtmembSMS.Columns.Add("BloodGroup")
        dtmembSMS.Columns.Add("MobileNo")
        dtmembSMS.Columns.Add("ResPhone")
        dtmembSMS.Columns.Add("OfficePhone")
        dtmembSMS.Columns.Add("Religion")
        dtmembSMS.Columns.Add("Caste")
        dtmembSMS.Columns.Add("Email")
        dtmembSMS.Columns.Add("MemberType")
        dtmembSMS.Columns.Add("Occupation")
        dtmembSMS.Columns.Add("Information1")
        dtmembSMS.Columns.Add("Information2")
        dtmembSMS.Columns.Add("Information4")
        dtmembSMS.Columns.Add("Information5")
        dtmembSMS.Columns.Add("Information6")
        dtmembSMS.Columns.Add("DOJ")
        ' The remaining columns are bookkeeping outside the 0 to 25 range that fillSMS
        ' substitutes: the id, the built text, the mobiles per member, and the length and part
        ' count of the text.
        dtmembSMS.Columns.Add("MemberId")
        dtmembSMS.Columns.Add("SMS")
        dtmembSMS.Columns.Add("MobCount")
        dtmembSMS.Columns.Add("MsgLen")
        dtmembSMS.Columns.Add("MsgCount")
    End Sub
    ''' <summary>
    ''' Requires a loaded result and at least one ticked row. Otherwise it explains what is missing
    ''' and moves focus to the control the user needs.
    ''' </summary>
    Private Function isValidSMS() As Boolean
        If dtMember.Rows.Count = 0 Then
            uMsgE("No data found")
            isValidSMS = False
            btnView.Focus()
            Exit Function
        End If
        If isValidCheck() = False Then
            uMsgE("Select Name")
            isValidSMS = False
            dgvMember.Focus()
            dgvMember.CurrentRow.Selected = True
            dgvMember.CurrentRow.Cells(0).Selected = True
            Exit Function
        End If
        isValidSMS = True
    End Function
    ''' <summary>
    ''' Returns True as soon as one row's check box is ticked. A cell that was never clicked
    ''' compares as unticked.
    ''' </summary>
    Private Function isValidCheck() As Boolean
        Dim slnoCtr As Integer

        For sl As Integer = 0 To dgvMember.Rows.Count - 1
            With dgvMember.Item(0, sl)
                ' Accepts the cell value as Boolean True, CheckState.Checked or 1, covering the
                ' forms a check box cell may hold.
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then
                    slnoCtr = slnoCtr + 1
                    Exit For
                End If
            End With
        Next

        If slnoCtr = 0 Then
            isValidCheck = False
        Else
            isValidCheck = True
        End If
    End Function
    ''' <summary>
    ''' Returns one row per listed member, ordered by name, with every field a message token can
    ''' use. membId is a comma-joined id list such as "12,40". The inner join on the preferred
    ''' mobile drops members without one, so they get no row in dtmembSMS and receive neither SMS
    ''' nor email. DOB and DOJ use style 106 with spaces turned into slashes.
    ''' </summary>
    Private Function addMembDetails(ByVal membId As String)
        Dim qry As String
        Dim dtMem As New DataTable
        qry = ("SELECT MembershipNo,Salutation,MemberName, " _
                & " PermanentAdress,PresentAddress, Area,District,REPLACE(CONVERT(VARCHAR(11),DOB,106),' ','/')as DOB,OfficeAddress, " _
                & " Designation,Qualification,BloodGroup,  " _
                & " ISNULL(CountryCode,'')+MobNo AS MobileNo,ResPhone, OfficePhone,Religion,Caste, " _
                & " EmailId,Occupation,MemberType,Information1,Information2,Information4,Information5,Information6, " _
                & " REPLACE(CONVERT(VARCHAR(11),DOJ,106),' ','/')as DOJ,Member.MemberId " _
                & " FROM Member " _
                & " INNER JOIN MemberMob ON (MemberMob.MemberId =Member.MemberId AND PrefredMob='Y') " _
                & " LEFT OUTER JOIN SalutationMaster ON SalutationMaster.SalutationId =Member.SalutationId  " _
                & " LEFT OUTER JOIN AreaMaster ON AreaMaster.AreaId =Member.AreaId " _
                & " LEFT OUTER JOIN DistrictMaster ON DistrictMaster.DistrictId =Member.DistrictId  " _
                & " LEFT OUTER JOIN DesignationMaster ON DesignationMaster.DesignationId =Member .DesignationId  " _
                & " LEFT OUTER JOIN QualificationMaster ON QualificationMaster.QualificationId =Member .QualificationId  " _
                & " LEFT OUTER JOIN ReligionMaster ON ReligionMaster.ReligionId =Member .ReligionId  " _
                & " LEFT OUTER JOIN CasteMaster ON CasteMaster.CasteId =Member .CasteId " _
                & " LEFT OUTER JOIN MaritalStatusMaster ON MaritalStatusMaster.MaritalStatusId =Member .MaritalStatusId  " _
                & " LEFT OUTER JOIN Information1Master ON Information1Master.Information1Id =Member .Information1Id  " _
                & " LEFT OUTER JOIN Information2Master ON Information2Master.Information2Id =Member .Information2Id  " _
                & " LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId  " _
                & " LEFT OUTER JOIN BloodGroupMaster ON BloodGroupMaster.BloodGroupId =Member.BloodGroupId  " _
                & " LEFT OUTER JOIN OccupationMaster ON OccupationMaster.OccupationId =Member .OccupationId " _
                & " LEFT OUTER JOIN MemberEmail ON (MemberEmail.MemberId =Member.MemberId AND PrefredId='Y') " _
                & " WHERE Member.MemberId IN (" & membId & ")" _
                & " ORDER BY MemberName")
        addMembDetails = getDataTable(qry, conMember, Nothing)
    End Function
    ''' <summary>
    ''' Copies each returned member into dtmembSMS at the same index, so dtmembSMS must be empty on
    ''' entry; btnSMS_Click clears it first. MobCount starts at 1 and MsgCount at 0 rather than
    ''' null, so fillSMS will set the part count.
    ''' </summary>
    Private Sub fillmembSMSDetails(ByVal membId As String)
        Dim dtMem As New DataTable
        Dim qry As String
        dtMem = addMembDetails(membId)
        For sl As Integer = 0 To dtMem.Rows.Count - 1
            dtmembSMS.Rows.Add()
            dtmembSMS.Rows(sl).Item("MembershipNo") = dtMem.Rows(sl).Item("MembershipNo")
            dtmembSMS.Rows(sl).Item("Salutation") = dtMem.Rows(sl).Item("Salutation")
            dtmembSMS.Rows(sl).Item("Name") = dtMem.Rows(sl).Item("MemberName")
            dtmembSMS.Rows(sl).Item("PermanentAddress") = dtMem.Rows(sl).Item("PermanentAdress")
            dtmembSMS.Rows(sl).Item("PresentAddress") = dtMem.Rows(sl).Item("PresentAddress")
            dtmembSMS.Rows(sl).Item("Area") = dtMem.Rows(sl).Item("Area")
            dtmembSMS.Rows(sl).Item("District") = dtMem.Rows(sl).Item("District")
            dtmembSMS.Rows(sl).Item("DOB") = dtMem.Rows(sl).Item("DOB")
            dtmembSMS.Rows(sl).Item("OfficeAddress") = dtMem.Rows(sl).Item("OfficeAddress")
            dtmembSMS.Rows(sl).Item("Designation") = dtMem.Rows(sl).Item("Designation")
            dtmembSMS.Rows(sl).Item("Qualification") = dtMem.Rows(sl).Item("Qualification")
            dtmembSMS.Rows(sl).Item("BloodGroup") = dtMem.Rows(sl).Item("BloodGroup")
            ' ToString turns a null mobile into an empty string.
            dtmembSMS.Rows(sl).Item("MobileNo") = dtMem.Rows(sl).Item("MobileNo").ToString()
            dtmembSMS.Rows(sl).Item("ResPhone") = dtMem.Rows(sl).Item("ResPhone")
            dtmembSMS.Rows(sl).Item("OfficePhone") = dtMem.Rows(sl).Item("OfficePhone")
            dtmembSMS.Rows(sl).Item("Religion") = dtMem.Rows(sl).Item("Religion")
            dtmembSMS.Rows(sl).Item("Caste") = dtMem.Rows(sl).Item("Caste")
            dtmembSMS.Rows(sl).Item("Email") = dtMem.Rows(sl).Item("EmailId")
            dtmembSMS.Rows(sl).Item("MemberType") = dtMem.Rows(sl).Item("MemberType")
            dtmembSMS.Rows(sl).Item("Occupation") = dtMem.Rows(sl).Item("Occupation")
            dtmembSMS.Rows(sl).Item("Information1") = dtMem.Rows(sl).Item("Information1")
            dtmembSMS.Rows(sl).Item("Information2") = dtMem.Rows(sl).Item("Information2")
            dtmembSMS.Rows(sl).Item("Information4") = dtMem.Rows(sl).Item("Information4")
            dtmembSMS.Rows(sl).Item("Information5") = dtMem.Rows(sl).Item("Information5")
            dtmembSMS.Rows(sl).Item("Information6") = dtMem.Rows(sl).Item("Information6")
            dtmembSMS.Rows(sl).Item("DOJ") = dtMem.Rows(sl).Item("DOJ")
            dtmembSMS.Rows(sl).Item("MemberId") = dtMem.Rows(sl).Item("MemberId")
            dtmembSMS.Rows(sl).Item("SMS") = ""
            dtmembSMS.Rows(sl).Item("MobCount") = 1
            dtmembSMS.Rows(sl).Item("MsgLen") = 0
            dtmembSMS.Rows(sl).Item("MsgCount") = 0
        Next
    End Sub
    ''' <summary>
    ''' Shows the number of loaded recipients. sendMsg later reuses lblSendTo to count successful
    ''' sends from 0.
    ''' </summary>
    Private Sub membCount()
        membCnt = 0
        membCnt = dtmembSMS.Rows.Count
        lblSendTo.Text = membCnt
    End Sub
    ''' <summary>
    ''' Builds the text and counts for every member in turn. rtxtSMS is left showing the last
    ''' member's text, so callers preview member 0 again when needed.
    ''' </summary>
    Private Sub contentFill()

        For cnt As Integer = 0 To dtmembSMS.Rows.Count - 1
            fillSMS(cnt, dtmembSMS)
        Next
    End Sub
    ''' <summary>
    ''' Adds up MsgCount, skipping nulls; the stored strings are converted to numbers in the
    ''' addition.
    ''' </summary>
    Private Sub countTotSMS()
        totMsgCnt = 0
        For sl As Integer = 0 To dtmembSMS.Rows.Count - 1
            If Not IsDBNull(dtmembSMS.Rows(sl).Item("MsgCount")) Then
                totMsgCnt = totMsgCnt + dtmembSMS.Rows(sl).Item("MsgCount")
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds the token table once, at init; content fills its rows.
    ''' </summary>
    Private Sub dsColAdd()
        With ds
            .Tables.Clear()
            .Tables.Add()
            .Tables(0).Columns.Add("Code")
            .Tables(0).Columns.Add("Code1")

        End With
        content()
    End Sub
    ''' <summary>
    ''' Row i's token must match column i of dtmembSMS. Code1 starts empty and fillSMS overwrites it
    ''' for each member.
    ''' </summary>
    Private Sub content()
        Dim i As Integer
        For i = 0 To 25
            ds.Tables(0).Rows.Add()
        Next
        With ds.Tables(0)
            .Rows(0).Item("Code") = "{MembershipNo}"
            .Rows(1).Item("Code") = "{Salutation}"
            .Rows(2).Item("Code") = "{Name}"
            .Rows(3).Item("Code") = "{PermanentAddress}"
            .Rows(4).Item("Code") = "{PresentAddress}"
            .Rows(5).Item("Code") = "{Area}"
            .Rows(6).Item("Code") = "{District}"
            .Rows(7).Item("Code") = "{DOB}"
            .Rows(8).Item("Code") = "{OffAddress}"
            .Rows(9).Item("Code") = "{Designation}"
            .Rows(10).Item("Code") = "{Qualification}"
            .Rows(11).Item("Code") = "{BloodGroup}"
            .Rows(12).Item("Code") = "{MobileNo}"
            .Rows(13).Item("Code") = "{PhoneNo}"
            .Rows(14).Item("Code") = "{OffPhNo}"
            .Rows(15).Item("Code") = "{Religion}"
            .Rows(16).Item("Code") = "{Caste}"
            .Rows(17).Item("Code") = "{Email}"
            .Rows(18).Item("Code") = "{MemberType}"
            .Rows(19).Item("Code") = "{Occupation}"
            .Rows(20).Item("Code") = "{Information1}"
            .Rows(21).Item("Code") = "{Information2}"
            .Rows(22).Item("Code") = "{Information4}"
            .Rows(23).Item("Code") = "{Information5}"
            .Rows(24).Item("Code") = "{Information6}"
            .Rows(25).Item("Code") = "{Date of joining}"
        End With
        For i = 0 To 25
            ds.Tables(0).Rows(i).Item("Code1") = ""
        Next
    End Sub
    ''' <summary>
    ''' Produces member idx's message in two passes. First each of the 26 fields goes into Code1,
    ''' with null stored as a single space. Then every token is replaced in fStr and eStr, and the
    ''' message is fStr, strReplace and eStr joined by spaces and trimmed. With startStr " Dear
    ''' {Name}", body "Happy birthday", empty endStr and Name Sam, the message is "Dear Sam Happy
    ''' birthday".
    ''' </summary>
    Private Sub fillSMS(ByVal idx As Integer, ByVal dtmemb As DataTable)
        Dim col As Integer
        fStr = startStr
        eStr = endStr
        For col = 0 To 25
            ' Fields are read by position, so only the first 26 columns of dtmemb are used.
            If IsDBNull(dtmemb.Rows(idx).Item(col)) Then
                ds.Tables(0).Rows(col).Item("Code1") = " "
            Else
                ds.Tables(0).Rows(col).Item("Code1") = dtmemb.Rows(idx).Item(col)
            End If
        Next
        For col = 0 To ds.Tables(0).Rows.Count - 1
            If Not IsDBNull(ds.Tables(0).Rows(col).Item("Code1")) Then
                fStr = Replace(fStr, ds.Tables(0).Rows(col).Item("Code").ToString, ds.Tables(0).Rows(col).Item("Code1").ToString)
                eStr = Replace(eStr, ds.Tables(0).Rows(col).Item("Code").ToString, ds.Tables(0).Rows(col).Item("Code1").ToString)
                ' The text is rewritten after each token, so the last pass holds the fully
                ' substituted message.
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
                dtmembSMS.Rows(idx).Item("SMS") = Trim(fStr & " " & strReplace & " " & eStr)
            Else
                fStr = Replace(fStr, ds.Tables(0).Rows(col).Item("Code").ToString, "")
                eStr = Replace(eStr, ds.Tables(0).Rows(col).Item("Code").ToString, "")
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
                dtmembSMS.Rows(idx).Item("SMS") = Trim(fStr & " " & strReplace & " " & eStr)
            End If
        Next
        rtxtSMS.Text = Trim(rtxtSMS.Text)
        If Trim(rtxtSMS.Text) = "" Then
            rtxtSMS.Clear()
        End If
        ' MsgLen is the full text length minus the length of the body in rtxtSMSContent;
        ' btnSend_Click compares it with the provider's limit. A 120-character message with a
        ' 40-character body stores 80.
        dtmemb.Rows(idx).Item("MsgLen") = rtxtSMS.Text.Length - rtxtSMSContent.Text.Length
        If Not IsDBNull(dtmemb.Rows(idx).Item("MsgCount")) Then

            ' Parts per message times mobiles per member; MobCount is 1 for every member loaded by
            ' fillmembSMSDetails.
            dtmemb.Rows(idx).Item("MsgCount") = msgcount() * dtmemb.Rows(idx).Item("MobCount")
        End If

        lblSMSCount.Text = msgcount()
    End Sub
    ''' <summary>
    ''' Loads the chosen format's CustomContent into the preview and into msgStrg. It reads the
    ''' first row directly, so the selected FormatId must exist.
    ''' </summary>
    Private Sub fillSmscontent()
        Dim dta As New SqlDataAdapter
        Dim cmd As New SqlCommand
        Dim sql As String
        ' This local DataSet hides the token table field ds, so the token rows are left untouched.
        Dim ds As New DataSet

        sql = "SELECT FormatId,CustomContent FROM CustomFormat WHERE FormatId=" & strSQL(cmbFormat.SelectedValue)
        cmd = New SqlCommand(sql, conMember)
        dta = New SqlDataAdapter(cmd)

        dta.Fill(ds)
        rtxtSMS.Text = ds.Tables(0).Rows(0).Item("CustomContent")
        msgStrg = rtxtSMS.Text

    End Sub
    ''' <summary>
    ''' Moves the preview one member back. The loop body runs at most once and so acts as a check
    ''' that a previous member exists; at member 0 nothing changes.
    ''' </summary>
    Private Sub prevContact()
        Dim prevCnt As Long
        prevCnt = totMsgCnt
        Dim fm As Integer = firstMember - 1
        Do While fm >= 0
            firstMember = fm
            fillSMS(fm, dtmembSMS)
            totMsgCnt = prevCnt
            Exit Do
        Loop
        lblSMSCount.Text = msgcount()
    End Sub
    ''' <summary>
    ''' Returns how many SMS parts the preview needs. A text up to oneSMSLen is divided by
    ''' oneSMSLen, and a longer one by segSMSLen, rounding up. With lengths 160 and 153, 200
    ''' characters give 200/153 = 1.31, which rounds to 1; since 1.31 &gt; 1 the result is 2. It
    ''' returns 0 for empty text or while both lengths are 0.
    ''' </summary>
    Private Function msgcount()
        Dim msgLen As Integer
        Dim cnt As Double
        Dim cnt1 As Integer = 0
        msgLen = clsSMSPack.oneSMSLen
        If Len(rtxtSMS.Text) > clsSMSPack.oneSMSLen Then
            msgLen = clsSMSPack.segSMSLen
        End If
        lblSMSCount.Text = 0
        If msgLen <> 0 Then
            cnt = rtxtSMS.TextLength / msgLen
            ' Assigning the Double to an Integer rounds to the nearest whole number, so the
            ' comparison below adds one only when rounding went down. Either way the result is the
            ' ceiling.
            cnt1 = cnt
            If cnt > cnt1 Then
                msgcount = cnt1 + 1
            Else
                msgcount = cnt1
            End If
        Else
            msgcount = cnt1
        End If
    End Function
    ''' <summary>
    ''' Moves the preview one member forward. The loop exits after its first pass, so it advances
    ''' only when a next member exists.
    ''' </summary>
    Private Sub nextContact()
        Dim nxtCnt As Long
        nxtCnt = totMsgCnt
        Dim fm As Integer = firstMember + 1
        For lp As Integer = fm To dtmembSMS.Rows.Count - 1
            firstMember = lp
            fillSMS(lp, dtmembSMS)
            totMsgCnt = nxtCnt
            Exit For
        Next
        lblSMSCount.Text = msgcount()
    End Sub
    ''' <summary>
    ''' Rebuilds startStr, endStr and strReplace for formatId, placing the sender code first or last
    ''' according to the clsDataset settings loaded by selectSalute. Returns True only when the
    ''' format has a body row (ContentsId 2). On False the caller rebuilds startStr from the whole
    ''' content, replacing what was set here.
    ''' </summary>
    Private Function SMScontentChange(ByVal msgStrg As String, ByVal formatId As Long)
        startStr = ""
        endStr = ""
        strReplace = ""
        clsDataset.selectSalute()
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
            startStr = clsDataset.senderCode & vbCr & vbCr
        End If
        If isCustFmtDet(formatId) Then
            retriveDatas(formatId)
            If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
                endStr = endStr & vbCr & vbCr & clsDataset.senderCode
            End If
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Walks the format's detail rows in SlOrder. The body row (ContentsId 2) becomes strReplace;
    ''' rows before it add to startStr and rows after it add to endStr, each after a space. Ids
    ''' below 9 contribute their literal Contents, and ids 9 and above contribute the token from
    ''' SmsShowFormat. Rows with ids 1, 11, 2, 1 and contents "Dear", none, "Hi", "Bye" give " Dear
    ''' {Name}", "Hi" and " Bye".
    ''' </summary>
    Function retriveDatas(ByVal formatId As Long)
        Dim dta As New SqlDataAdapter
        Dim cmd As New SqlCommand
        Dim sql As String
        Dim ds As New DataSet

        sql = "SELECT * FROM dbo.CustomFormatDet WHERE FormatId=" & formatId & " ORDER BY SlOrder"
        cmd = New SqlCommand(sql, conMember)
        dta = New SqlDataAdapter(cmd)
        dta.Fill(ds)
        Dim var As Integer
        For sl As Integer = 0 To ds.Tables(0).Rows.Count - 1
            If (ds.Tables(0).Rows(sl).Item("ContentsId") = 2) Then
                strReplace = ds.Tables(0).Rows(sl).Item("Contents")
                var = 1
            Else
                If var = 0 Then
                    If ds.Tables(0).Rows(sl).Item("ContentsId") < 9 Then
                        startStr = startStr & " " & (ds.Tables(0).Rows(sl).Item("Contents"))
                    End If
                    If ds.Tables(0).Rows(sl).Item("ContentsId") > 8 Then
                        startStr = startStr & " " & SmsShowFormat(ds.Tables(0).Rows(sl).Item("ContentsId"))
                    End If
                Else
                    If ds.Tables(0).Rows(sl).Item("ContentsId") < 9 Then
                        endStr = endStr & " " & (ds.Tables(0).Rows(sl).Item("Contents"))
                    End If
                    If ds.Tables(0).Rows(sl).Item("ContentsId") > 8 Then
                        endStr = endStr & " " & SmsShowFormat(ds.Tables(0).Rows(sl).Item("ContentsId"))
                    End If
                End If
            End If
        Next sl
    End Function
    ''' <summary>
    ''' True only when the format has a body row. ExecuteScalar returns Nothing when no row matches,
    ''' which becomes 0 in the Byte and so gives False.
    ''' </summary>
    Private Function isCustFmtDet(ByVal formatId As Integer)
        Dim cmd As SqlCommand
        Dim sql As String
        Dim isMeta As Byte

        sql = "SELECT 1 FROM CustomFormatDet WHERE FormatId=" & formatId & " AND ContentsId=2"

        cmd = New SqlCommand(sql, conMember)
        isMeta = cmd.ExecuteScalar()
        If isMeta = 1 Then
            isCustFmtDet = True
        Else
            isCustFmtDet = False
        End If
    End Function
    ''' <summary>
    ''' Maps detail ids 9 to 29 to the tokens held in ds, so fillSMS can replace them. Any other id
    ''' returns Nothing, which adds nothing when concatenated. The token for 9 carries a trailing
    ''' space that remains after substitution.
    ''' </summary>
    Private Function SmsShowFormat(ByVal contentsId As Integer) As String
        If contentsId = 9 Then SmsShowFormat = "{MembershipNo} "
        If contentsId = 10 Then SmsShowFormat = "{Salutation}"
        If contentsId = 11 Then SmsShowFormat = "{Name}"
        If contentsId = 12 Then SmsShowFormat = "{PermanentAddress}"
        If contentsId = 13 Then SmsShowFormat = "{PresentAddress}"
        If contentsId = 14 Then SmsShowFormat = "{Area}"
        If contentsId = 15 Then SmsShowFormat = "{District}"
        If contentsId = 16 Then SmsShowFormat = "{DOB}"
        If contentsId = 17 Then SmsShowFormat = "{OffAddress}"
        If contentsId = 18 Then SmsShowFormat = "{Designation}"
        If contentsId = 19 Then SmsShowFormat = "{Qualification}"
        If contentsId = 20 Then SmsShowFormat = "{BloodGroup}"
        If contentsId = 21 Then SmsShowFormat = "{MobileNo}"
        If contentsId = 22 Then SmsShowFormat = "{PhoneNo}"
        If contentsId = 23 Then SmsShowFormat = "{OffPhNo}"
        If contentsId = 24 Then SmsShowFormat = "{Religion}"
        If contentsId = 25 Then SmsShowFormat = "{Caste}"
        If contentsId = 26 Then SmsShowFormat = "{Email}"
        If contentsId = 27 Then SmsShowFormat = "{MemberType}"
        If contentsId = 28 Then SmsShowFormat = "{Occupation}"
        If contentsId = 29 Then SmsShowFormat = "{Date of joining}"
    End Function
    ''' <summary>
    ''' Checks, in this order, that there is text to send, that a provider is active and that the
    ''' balance query succeeds; any failure stops the send.
    ''' </summary>
    Private Function isSendable()
        If String.IsNullOrWhiteSpace(Trim(rtxtSMS.Text)) Then
            rtxtSMS.Clear()
            uMsgE("Enter message to send ")
            rtxtSMS.Focus()
            Return False
        End If
        If clsSMSPack.setProviderId = vbNullString Then
            uMsgE("There is no active provider")
            Return False
        End If

        If Not clsSMSPack.showSMSBalance() Then
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Writes a blank line and then the heading, flushing at once so the header is on disk even if
    ''' sending fails later.
    ''' </summary>
    Public Sub LogWriteHeading(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf)
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub
    ''' <summary>
    ''' Writes one SMS log line in padded columns: the mobile padded to 18 characters, the name
    ''' followed by 9 spaces, the status padded to 20, and the message followed by 10 spaces.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As System.IO.StreamWriter, ByVal mob As String, ByVal contName As String, ByVal sendStatus As String, ByVal strmsg As String)
        Dim txt As String
        Dim spcStr As String
        Dim pos As String
        spcStr = " "
        pos = "Right"
        txt = SetToLength(mob, 18, spcStr, pos) & SetToLength(contName, Len(contName) + 9, spcStr, pos) & SetToLength(sendStatus, 20, spcStr, pos) & SetToLength(strmsg, Len(strmsg) + 10, spcStr, pos)
        saveSMSFile(txt, w)

    End Sub
    ''' <summary>
    ''' Pads strMsg to maxLen with the first character of strFill, on the right for "Right" and on
    ''' the left otherwise; "5" padded to 2 with "0" on the left gives "05". maxLen must not be
    ''' below the text length, because StrDup rejects a negative count.
    ''' </summary>
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, ByVal strPos As String) As String
        If strPos = "Right" Then
            strMsg = strMsg + StrDup(maxLen - strMsg.Length, strFill)
        Else
            strMsg = StrDup(maxLen - strMsg.Length, strFill) + strMsg
        End If
        Return strMsg
    End Function
    ''' <summary>
    ''' Shared by the SMS and email log writers.
    ''' </summary>
    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As System.IO.StreamWriter)
        LogWriteSMS(strMsg, w)
    End Sub
    ''' <summary>
    ''' Starts a new line, prefixes the entry with the current date padded to 12 characters and the
    ''' time padded to 10, and flushes so each attempt is recorded as it happens.
    ''' </summary>
    Public Sub LogWriteSMS(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf)
        Dim currentDate As String = System.DateTime.Now.ToShortDateString()
        Dim currentTime As String = System.DateTime.Now.ToShortTimeString()
        logMessage = SetToLength(currentDate, 12, " ", "Right") + SetToLength(currentTime, 10, " ", "Right") + logMessage
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub
    ''' <summary>
    ''' Sends each member's prepared text once, and only while sendSMS is True. Members with an
    ''' invalid or missing mobile, or with empty text, are skipped without a log line. Parts are
    ''' added to msgSend before the send, so failed sends still count against the balance. The loop
    ''' stops at the first member whose parts would exceed smsBal: with a balance of 5 and three
    ''' members of 2 parts each, two are sent and the third ends the batch.
    ''' </summary>
    Private Sub sendMsg()
        If sendSMS = True Then
            Dim ok As Boolean
            Dim status As String
            lblSendTo.Text = 0

            For slNo As Integer = 0 To dtmembSMS.Rows.Count - 1

                ' With includeCode "Y" the number is checked by checkMobileCodeValid, and an
                ' invalid number also sets mobFlag for the warning shown after sending.
                If clsSMSPack.includeCode = "Y" Then
                    If Not IsDBNull(dtmembSMS.Rows(slNo).Item("MobileNo")) Then
                        ok = checkMobileCodeValid(dtmembSMS.Rows(slNo).Item("MobileNo"))
                    Else
                        ok = False
                    End If
                    If ok = False Then
                        mobFlag = True
                    End If
                Else

                    If Not IsDBNull(dtmembSMS.Rows(slNo).Item("MobileNo")) Then
                        ok = checkMobileValid(dtmembSMS.Rows(slNo).Item("MobileNo"))
                    Else
                        ok = False
                    End If
                End If

                If ok And dtmembSMS.Rows(slNo).Item("SMS") <> "" Then
                    If msgSend + dtmembSMS.Rows(slNo).Item("MsgCount") > clsSMSPack.smsBal Then
                        Exit For
                    End If
                    msgSend = msgSend + dtmembSMS.Rows(slNo).Item("MsgCount")
                    If clsSMSPack.sendSMSGeneral(dtmembSMS.Rows(slNo).Item("MobileNo"), dtmembSMS.Rows(slNo).Item("SMS"), "") = True Then
                        status = "Send"
                        ' lblSendTo counts successful sends; its text is converted to a number for
                        ' the addition.
                        lblSendTo.Text = lblSendTo.Text + 1
                    Else
                        status = "Not send"
                    End If
                    ' Every attempted send is logged with its status.
                    setTextTOFile(w, dtmembSMS.Rows(slNo).Item("MobileNo"), dtmembSMS.Rows(slNo).Item("Name"), status, dtmembSMS.Rows(slNo).Item("SMS"))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the next control on Enter, except inside a multiline text box or rich text
    ''' box, where Enter keeps its normal meaning.
    ''' </summary>
    Private Sub nextControlOnKeyDownMemberReport(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal frmObj As System.Windows.Forms.Form)
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If TypeOf (frmObj.ActiveControl) Is TextBox Then
                If (DirectCast(frmObj.ActiveControl, TextBox)).Multiline = False Then
                    frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
                End If
            ElseIf TypeOf (frmObj.ActiveControl) Is RichTextBox Then
                If (DirectCast(frmObj.ActiveControl, RichTextBox)).Multiline = False Then
                    frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
                End If
            Else
                frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds and sends one member at a time. Missing or invalid addresses set mailFlag and are
    ''' neither sent nor logged; a send the mail service refuses sets it too.
    ''' </summary>
    Private Sub contentFillEmail()
        Dim sendstatus As String
        For cnt As Integer = 0 To dtmembSMS.Rows.Count - 1

            ' The message is built before the address is checked, so each member's text is ready
            ' when the send is made.
            fillSMS(cnt, dtmembSMS)

            Dim valid As Boolean
            If Not IsDBNull(dtmembSMS.Rows(cnt).Item("Email")) Then
                valid = checkValidEmail(dtmembSMS.Rows(cnt).Item("Email"))
            Else
                valid = False
            End If

            If valid = False Then
                mailFlag = True
            End If

            If valid = True Then

                If SendMsgToMail(dtmembSMS.Rows(cnt).Item("Email"), dtmembSMS.Rows(cnt).Item("SMS")) = True Then
                    sendstatus = "Send"
                Else
                    sendstatus = "Not Send"
                    mailFlag = True
                End If
                setTextTOFileEmail(w, dtmembSMS.Rows(cnt).Item("Email"), dtmembSMS.Rows(cnt).Item("Name"), sendstatus, dtmembSMS.Rows(cnt).Item("SMS"))
            End If

        Next
    End Sub
    ''' <summary>
    ''' Checks, in this order, that there is message text, that both stored email settings are
    ''' non-empty, and that an internet connection is available.
    ''' </summary>
    Public Function ValidSendEmail() As Boolean
        If String.IsNullOrWhiteSpace(Trim(rtxtSMS.Text)) Then
            rtxtSMS.Clear()
            uMsgE("Enter message to send ")
            rtxtSMS.Focus()
            Return False
        End If
        If getParams("USER_EMAIL_ID", conMember, Nothing) = "" Or getParams("EMAIL_VALIDATION_CODE", conMember, Nothing) = "" Then
            uMsgE("Validation of Email Id not done")
            Return False
        End If
        If clsSMSPack.CheckInternetConnection() = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Opens a new SMS log under LogSMS in the application folder, creating the folder if it is
    ''' missing. The file is named year_month_day_hour_minute_second, with each part after the year
    ''' padded to two digits. AppendText adds to the file if one with that name already exists.
    ''' </summary>
    Private Function OpenLogFile() As StreamWriter
        Dim fileName As String
        fileName = Application.StartupPath
        fileName = fileName & "\LogSMS"
        If Not Directory.Exists(fileName) Then
            Directory.CreateDirectory(fileName)
        End If

        Dim sdt As Date
        Dim da As String
        Dim mo As String
        Dim yr As String
        Dim ho As String
        Dim mi As String
        Dim ss As String
        Dim strmsg As String

        sdt = Now.Date
        da = sdt.Day
        sdt = Now.Date
        mo = sdt.Month
        sdt = Now.Date
        yr = sdt.Year
        ho = Now.Hour
        mi = Now.Minute
        ss = Now.Second
        strmsg = yr & "_" & SetToLength(mo, 2, "0", "Left") & "_" & SetToLength(da, 2, "0", "Left") & "_" _
        & SetToLength(ho, 2, "0", "Left") & "_" & SetToLength(mi, 2, "0", "Left") & "_" & SetToLength(ss, 2, "0", "Left")

        Dim w As System.IO.StreamWriter

        w = System.IO.File.AppendText(fileName & "\" & strmsg & ".txt")
        Return w
    End Function

    ''' <summary>
    ''' Uses the same naming as the SMS log, but logType is appended to the startup path as it is,
    ''' so it must begin with a backslash, as "\LogEmail" does.
    ''' </summary>
    Private Function OpenLogFile(ByVal logType As String) As StreamWriter
        Dim fileName As String
        fileName = Application.StartupPath & logType
        If Not Directory.Exists(fileName) Then
            Directory.CreateDirectory(fileName)
        End If

        Dim sdt As Date
        Dim da As String
        Dim mo As String
        Dim yr As String
        Dim ho As String
        Dim mi As String
        Dim ss As String
        Dim strmsg As String

        sdt = Now.Date
        da = sdt.Day
        sdt = Now.Date
        mo = sdt.Month
        sdt = Now.Date
        yr = sdt.Year
        ho = Now.Hour
        mi = Now.Minute
        ss = Now.Second
        strmsg = yr & "_" & SetToLength(mo, 2, "0", "Left") & "_" & SetToLength(da, 2, "0", "Left") & "_" _
        & SetToLength(ho, 2, "0", "Left") & "_" & SetToLength(mi, 2, "0", "Left") & "_" & SetToLength(ss, 2, "0", "Left")

        Dim w As StreamWriter
        w = File.AppendText(fileName & "\" & strmsg & ".txt")
        Return w
    End Function

    ''' <summary>
    ''' Sends one email through the mail web service with a GET request. The To, Message and From
    ''' values are URL-encoded, From is the stored USER_EMAIL_ID, and the subject is fixed. Success
    ''' means the reply contains "Message has been sent", ignoring case. DownloadString throws on
    ''' network or HTTP errors, which ends the whole batch in btnSend_Click's handler.
    ''' </summary>
    Private Function SendMsgToMail(ByVal emailId As String, ByVal message As String) As Boolean
        Dim sendDetails As String
        Dim result As String
        Dim fromId As String
        fromId = getParams("USER_EMAIL_ID", conMember, Nothing)
        sendDetails = "http://mail.example/mailgeneral.php?To=" & HttpUtility.UrlEncode(emailId) & "&Subject=" & "Membership" & "&Message=" & HttpUtility.UrlEncode(message) & "&From=" & HttpUtility.UrlEncode(fromId)
        Dim sClient As WebClient = New WebClient
        result = sClient.DownloadString(sendDetails)
        Dim msgBack As String
        ' InStr returns the 1-based position of the phrase, or 0 when it is missing; the string
        ' result is compared as a number.
        msgBack = InStr(1, Trim(result), "Message has been sent", vbTextCompare)
        If msgBack > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Writes one email log line: the address followed by 10 spaces, the name followed by 5, the
    ''' status padded to 15, and the message followed by 10.
    ''' </summary>
    Private Sub setTextTOFileEmail(ByVal w As System.IO.StreamWriter, ByVal email As String, ByVal strname As String, ByVal strmsgStatus As String, ByVal strmsg As String)
        Dim txt As String
        Dim spcStr As String
        Dim pos As String
        spcStr = " "
        pos = "Right"
        txt = SetToLength(email, Len(email) + 10, spcStr, pos) & SetToLength(strname, Len(strname) + 5, spcStr, pos) & SetToLength(strmsgStatus, 15, spcStr, pos) & SetToLength(strmsg, Len(strmsg) + 10, spcStr, pos)
        saveSMSFile(txt, w)
    End Sub

#End Region

#Region "Print"
    ''' <summary>
    ''' Opens the membership print form in birthday mode only when the last View returned rows. The
    ''' form is closed first, so it opens again with FrmName set.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Try
            If isViewable() Then
                If dtMember.Rows.Count > 0 Then
                    rptMembershipPrint.Close()
                    rptMembershipPrint.FrmName = "BirthDayReport"

                    rptMembershipPrint.Show()
                    rptMembershipPrint.BringToFront()
                Else
                    uMsgE("No Data To Print")
                    btnView.Focus()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region
#Region "Key down"

    ''' <summary>
    ''' Pressing Enter walks the filters in this order: birthday, member type, area, district, then
    ''' the View button.
    ''' </summary>
    Private Sub cboArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboArea.KeyDown
        If e.KeyValue = Keys.Enter Then
            cboDistrict.Focus()
        End If
    End Sub
    Private Sub cboDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDistrict.KeyDown
        If e.KeyValue = Keys.Enter Then
            btnView.Focus()
        End If
    End Sub
    Private Sub cboMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMemberType.KeyDown
        If e.KeyValue = Keys.Enter Then
            cboArea.Focus()
        End If
    End Sub
    Private Sub dtpBirthday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpBirthday.KeyDown
        If e.KeyValue = Keys.Enter Then
            cboMemberType.Focus()
        End If
    End Sub

#End Region
    ''' <summary>
    ''' flagload becomes 1 only after init, so the combo selections made while initialising do not
    ''' trigger the custom-panel handlers.
    ''' </summary>
    Private Sub frmBirthdayReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            flagload = 1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#Region "Update frmbirthdayReport"
    ''' <summary>
    ''' Observer entry point. The combo named by wMsg is refilled first. Registration changes
    ''' rebuild the grid and rerun the query with the current filters, settings changes reset the
    ''' form, and SMS account changes reload the active provider.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo(wMsg)
        If wMsg = "<MemberRegistration>" Then
            initGrid()
            fillGrid()
        End If
        If wMsg = "<SETTINGS>" Then
            refreshForm()
        End If
        If wMsg = "<SMSPackUserDetails>" Then
            clsSMSPack.activeProvider()
        End If

    End Sub
#End Region
#Region "cboArea Index Changed, Selected Index CHange"
    ''' <summary>
    ''' The custom entry (-9998) opens the checked list with the ids saved for Area ticked. Any
    ''' other value drops the saved Area condition and blanks the grid, so the results always come
    ''' from a View pressed after the change.
    ''' </summary>
    Private Sub cboArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboArea
                If cboArea.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.Area)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Area, cboArea)
                    showSelectCustom(cboArea)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.Area
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try
    End Sub
    ''' <summary>
    ''' Same handling as the area combo, applied to the District condition.
    ''' </summary>
    Private Sub cboDistrict_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDistrict.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboDistrict

                If cboDistrict.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.District)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.District, cboDistrict)
                    showSelectCustom(cboDistrict)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.District
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try

    End Sub
    ''' <summary>
    ''' Same handling as the area combo, applied to the MemberType condition.
    ''' </summary>
    Private Sub cboMemberType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMemberType.SelectedIndexChanged
        Try

            If flagload = 1 Then
                ctrl = cboMemberType
                If cboMemberType.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.MemberType)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.MemberType, cboMemberType)
                    showSelectCustom(cboMemberType)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.MemberType
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try
    End Sub
#End Region
#Region "BtnView_Click(), DgViewSelMem CellContentClick(), Sort Grid(), ChkSelectAll ChkChanged(), "
    ''' <summary>
    ''' Reruns the query, then builds the report heading strings from the filters. A combo set to no
    ''' filter or to a custom selection contributes an empty string.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Cursor = Cursors.WaitCursor
            If isViewable() Then
                chkSelectAll.Checked = False
                initGrid()
                fillGrid()
                strPLString = ""
                strArea = ""
                strfrmDOB = " Birthday         : " & Me.dtpBirthday.Text & "   "

                If cboMemberType.SelectedValue <> -9999 And cboMemberType.SelectedValue <> -9998 Then
                    strMemtype = " Member Type : " & Me.cboMemberType.Text & "    "
                Else
                    strMemtype = ""


                End If
                If cboArea.SelectedValue <> -9999 And cboArea.SelectedValue <> -9998 Then
                    strArea = " Area              : " & Me.cboArea.Text & "    "
                Else
                    strArea = ""

                End If

                If cboDistrict.SelectedValue <> -9999 And cboDistrict.SelectedValue <> -9998 Then
                    strDistrict = " District           : " & Me.cboDistrict.Text & "    "
                Else
                    strDistrict = ""
                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' CommitEdit first pushes the clicked check box value into the cell, so the scan below sees
    ''' the new state. Any change to the selection discards the loaded recipients and the composed
    ''' message, hides the send tab and re-enables the filters.
    ''' </summary>
    Private Sub dgvMember_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMember.CellContentClick

        Try
            dgvMember.CommitEdit(DataGridViewDataErrorContexts.Commit)
            dtmembSMS.Rows.Clear()
            tbSendSms.Visible = False
            mobFlag = False
            mailFlag = False
            smsTabRefresh()
            uEnableControls(True, cboArea, cboDistrict, cboMemberType, btnView, btnPrint, btnRefresh, btnClose)

            ' The select-all box is ticked only when no row is unticked; rows that were never
            ' clicked count as unticked.
            Dim ctr As Integer = 0
            For sl As Integer = 0 To dgvMember.Rows.Count - 1
                If dgvMember(0, sl).Value = False Then
                    ctr = 1
                    Exit For
                End If
            Next
            If ctr = 0 Then
                chkSelectAll.Checked = True
            Else
                chkSelectAll.Checked = False
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Acts only when the user changed the box, which is then the active control. The tick that the
    ''' grid handler sets therefore leaves the rows alone.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "chkSelectAll" Then
                    tbSendSms.Visible = False
                    mobFlag = False
                    mailFlag = False
                    smsTabRefresh()
                    uEnableControls(True, cboArea, cboDistrict, cboMemberType, btnView, btnPrint, btnRefresh, btnClose)
                    If dgvMember.Rows.Count <> 0 Then
                        If chkSelectAll.Checked = True Then
                            For slno As Integer = 0 To dgvMember.Rows.Count - 1
                                dgvMember(0, slno).Value = True
                            Next
                        Else
                            For slno As Integer = 0 To dgvMember.Rows.Count - 1
                                dgvMember(0, slno).Value = False
                                dgvMember.Rows(slno).Selected = False
                            Next
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region
#Region "Custom Submenu"
    ''' <summary>
    ''' When the combo has no saved condition, it returns to the no-filter entry while flagload is
    ''' 0, so its change handler does not run. When a condition is saved, the combo keeps showing
    ''' custom and the earlier picks stay in force. chkLod is 1 while select-all is unticked, so its
    ''' handler does not clear the list ticks.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        Dim empty As Integer
        Dim i As Integer
        pnlCustom.Visible = False
        For slno As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(slno).Item(0) = cmbString Then
                i = 1
            End If
        Next
        If i = 0 Then
            chkLod = 1
            flagload = 0
            chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L
            chkLod = 0
            flagload = 1
            For sl As Integer = 0 To lstCustom.Items.Count - 1
                If lstCustom.Items(sl).Checked = True Then
                    Exit For
                Else
                    empty = sl
                End If
            Next
            If empty = lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = -9999L
            End If
            ctrl.Focus()
        End If
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()
    End Sub
    ''' <summary>
    ''' Saves the ticked ids as the condition for the open combo, replacing any earlier one. With
    ''' nothing ticked, or with select-all ticked, the combo returns to the no-filter entry. Its
    ''' change handler then deletes this combo's condition, so ticking every item is treated as no
    ''' filter. The grid is blanked, so View must be pressed again.
    ''' </summary>
    Private Sub btnCustomOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomOK.Click

        Try
            If flagload = 1 Then

                customOKk()
                If index > 0 Then
                    If cmbString = clscustomarray.Area Then
                        contentDelete(clscustomarray.Area)
                        customAdd(clscustomarray.Area, strarray)
                    ElseIf cmbString = clscustomarray.District Then
                        contentDelete(clscustomarray.District)
                        customAdd(clscustomarray.District, strarray)
                    ElseIf cmbString = clscustomarray.MemberType Then
                        contentDelete(clscustomarray.MemberType)
                        customAdd(clscustomarray.MemberType, strarray)
                    End If
                Else

                    ctrl.SelectedValue = -9999L
                End If
                If chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = -9999L
                    chkCustomSelectAll.Checked = False
                End If
                refreshGrid()
                pnlCustom.Visible = False
            End If
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so the item being changed is judged by
    ''' e.NewValue and the others by Checked. Select-all is unticked as soon as any item is, or is
    ''' about to be, unticked, with chkLod at 1 so the other items keep their ticks. It is ticked
    ''' only when all items are ticked.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck

        Try
            Dim slno As Integer
            For slno = 0 To lstCustom.Items.Count - 1
                If slno = e.Index Then
                    If e.NewValue = False Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                Else
                    If (lstCustom.Items(slno).Checked = False) Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                End If
            Next
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Only a change made by the user (chkLod 0) ticks or unticks every item.
    ''' </summary>
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked = True Then
                    For indexv As Integer = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items(indexv).Checked = True
                    Next
                Else
                    For indexv As Integer = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items(indexv).Checked = False
                    Next
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Requires no open panel and at least one ticked row. The phone column of the ticked rows
    ''' decides the next step: if none has a mobile the user is told so; otherwise the login dialog
    ''' opens. Only when pwdValid is 1 does the send tab open with the filters disabled, and the
    ''' ticked members' ids, joined with commas, are loaded into dtmembSMS.
    ''' </summary>
    Private Sub btnSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim membIdLst As String = String.Empty
            If isViewable() Then
                If isValidSMS() Then

                    Dim mobnoflag As Integer = 0
                    Dim mobnoflag1 As Integer = 0

                    For sl As Integer = 0 To dgvMember.Rows.Count - 1

                        If dgvMember.Rows(sl).Cells(0).Value = True Then

                            ' Column 9 is the phone column, which holds the combined Mobile value.
                            If IsDBNull(dgvMember.Item(9, sl).Value) Then
                                mobnoflag = 1
                            Else
                                mobnoflag1 = 1
                            End If
                        End If
                    Next
                    If mobnoflag = 1 And mobnoflag1 = 0 Then
                        uMsgI("There is no MobileNo. for the selected Member")
                        Cursor = Cursors.Default
                        Exit Sub

                    ElseIf mobnoflag = 1 And mobnoflag1 = 1 Then
                        frmSMSUserLoginvb.ShowDialog()
                        frmSMSUserLoginvb.BringToFront()

                    ElseIf mobnoflag = 0 And mobnoflag1 = 1 Then
                        frmSMSUserLoginvb.ShowDialog()
                        frmSMSUserLoginvb.BringToFront()
                    End If
                    If frmSMSUserLoginvb.pwdValid = 1 Then
                        tbSendSms.Visible = True
                        tbSendSms.BringToFront()
                        rtxtSMS.Clear()
                        cmbFormat.Focus()
                        ' The filters are disabled so the recipient list cannot drift from the
                        ' grid while a message is composed.
                        uEnableControls(False, cboArea, cboDistrict, cboMemberType, btnView, btnPrint, btnRefresh, btnClose)
                        dtmembSMS.Rows.Clear()
                        For slno As Integer = 0 To dgvMember.Rows.Count - 1
                            If dgvMember(0, slno).Value = True Then
                                If membIdLst = String.Empty Then
                                    ' Column 1 holds the member id.
                                    membIdLst = dgvMember(1, slno).Value
                                Else
                                    membIdLst = membIdLst + ("," & dgvMember(1, slno).Value)
                                End If
                            End If
                        Next
                        If membIdLst <> vbNullString Then
                            fillmembSMSDetails(membIdLst)
                        End If
                        membCount()

                    End If

                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the balance window only when the balance query succeeds.
    ''' </summary>
    Private Sub lnkSMSBal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked
        Try
            If clsSMSPack.showSMSBalance() Then
                frmShowSMSBalance.ShowDialog()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same reset as the cancel button's click handler.
    ''' </summary>
    Private Sub btnSendCancel_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSendCancel.CausesValidationChanged
        Try
            Cursor = Cursors.WaitCursor
            tbSendSms.Visible = False
            mobFlag = False
            mailFlag = False
            smsTabRefresh()
            uEnableControls(True, cboArea, cboDistrict, cboMemberType, btnView, btnPrint, btnRefresh, btnClose)
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the template for the chosen format. A format with a body row locks the preview and
    ''' shows the body in rtxtSMSContent for editing. Otherwise the whole content, with the sender
    ''' code above or below it, becomes startStr. The first member is then previewed; the provider
    ''' is loaded first when both SMS lengths are still 0, so the part count is not 0.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        If flagload = 1 Then


            ReDim cntArray(0)
            lblMsgCount.Visible = False
            rtxtSMS.Clear()
            rtxtSMSContent.Clear()
            rtxtSMSContent.Visible = False
            fillSmscontent()
            totMsgCnt = 0
            rtxtSMS.BackColor = System.Drawing.Color.FromArgb(215, 224, 238)
            If SMScontentChange(msgStrg, cmbFormat.SelectedValue) Then

                rtxtSMS.ReadOnly = True
                rtxtSMSContent.Visible = True
                rtxtSMSContent.BringToFront()
                rtxtSMSContent.BringToFront()
                ' Setting the body text fires rtxtSMSContent_TextChanged, which stores the text in
                ' strReplace and rebuilds the preview.
                rtxtSMSContent.Text = strReplace
            Else
                If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
                    startStr = clsDataset.senderCode & vbCr & vbCr & msgStrg

                ElseIf clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
                    startStr = msgStrg & vbCr & vbCr & clsDataset.senderCode
                Else
                    startStr = msgStrg
                End If
                rtxtSMSContent.Clear()
                rtxtSMSContent.Visible = False

            End If

            If dtmembSMS.Rows.Count > 0 Then
                fillSMS(0, dtmembSMS)
                firstMember = 0
            End If
            If clsSMSPack.segSMSLen = 0 And clsSMSPack.oneSMSLen = 0 Then
                clsSMSPack.activeProvider()
                lblSMSCount.Text = msgcount()
            Else
                lblSMSCount.Text = msgcount()
            End If
            rtxtSMS.ReadOnly = True

        End If
    End Sub

    Private Sub btnSmsTabRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnSmsTabRefresh.Click
        Try
            smsTabRefresh()
            rtxtSMS.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps strReplace equal to the edited body, so every member's message built later uses it.
    ''' The preview is rebuilt from the current member's fStr and eStr.
    ''' </summary>
    Private Sub rtxtSMSContent_TextChanged(sender As System.Object, e As System.EventArgs) Handles rtxtSMSContent.TextChanged
        Try
            If rtxtSMSContent.Enabled = True Then
                rtxtSMS.Text = fStr & " " & rtxtSMSContent.Text & " " & eStr
                strReplace = rtxtSMSContent.Text
                If cmbFormat.SelectedIndex = -1 And Trim(rtxtSMSContent.Text) = "" Then
                    rtxtSMS.Clear()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnSendCancel_Click_1(sender As System.Object, e As System.EventArgs) Handles btnSendCancel.Click
        Try
            Cursor = Cursors.WaitCursor
            tbSendSms.Visible = False
            mobFlag = False
            mailFlag = False
            smsTabRefresh()
            uEnableControls(True, cboArea, cboDistrict, cboMemberType, btnView, btnPrint, btnRefresh, btnClose)
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the format editor with the current format in gSelCustomFormatID. Afterwards it reloads
    ''' the list with flagload at 0 and reselects whatever id the editor left there, which rebuilds
    ''' the message. An id of -1 means no format, and the composer is reset if a format had been
    ''' selected. The global is set back to -1 at the end.
    ''' </summary>
    Private Sub tblFormatSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblFormatSettings.Click
        Cursor = Cursors.WaitCursor

        If cmbFormat.DroppedDown Then
            cmbFormat.DroppedDown = False
        End If
        Try
            lblMsgCount.Visible = False
            gSelCustomFormatID = cmbFormat.SelectedValue
            FrmCustomFormat.ShowDialog()
            FrmCustomFormat.Location = New Point((tbSendSms.Left + Me.Left), (tbSendSms.Top + Me.Top))
            FrmCustomFormat.BringToFront()
            flagload = 0
            ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormName is null ", cmbFormat, conMember, False, False, 2, "")
            flagload = 1
            If cmbFormat.SelectedValue <> -1 And gSelCustomFormatID = -1 Then
                smsTabRefresh()
            End If
            cmbFormat.SelectedValue = gSelCustomFormatID
            gSelCustomFormatID = -1
            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Try
            prevContact()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            nextContact()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the length and part labels current and hides the batch total, which may now be stale.
    ''' With no format chosen, the typed text becomes startStr, so tokens typed by hand are still
    ''' replaced for each member.
    ''' </summary>
    Private Sub rtxtSMS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtxtSMS.TextChanged
        Try
            lblMsgLength.Text = Len(rtxtSMS.Text)
            lblSMSCount.Text = msgcount()
            lblMsgCount.Visible = False
            If cmbFormat.SelectedIndex = -1 Then
                startStr = RTrim(rtxtSMS.Text)
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Builds every member's message to total the parts, then previews member 0 again. With no
    ''' format and no text, the label shows the recipient count instead.
    ''' </summary>
    Private Sub llbShowTotalSMS_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llbShowTotalSMS.LinkClicked
        Try
            Cursor = Cursors.WaitCursor
            lblMsgCount.Visible = True
            ReDim cntArray(0)
            If Not IsNothing(cntArray) Then
                Array.Clear(cntArray, 0, cntArray.Length)
            End If
            contentFill()
            countTotSMS()
            fillSMS(0, dtmembSMS)
            lblMsgCount.Visible = True
            If cmbFormat.SelectedIndex = -1 And rtxtSMS.Text = "" Then
                lblMsgCount.Text = lblSendTo.Text
            Else
                lblMsgCount.Text = totMsgCnt
            End If
            lblSMSCount.Text = msgcount()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' On the SMS path, after the provider and message checks, it opens a log, builds every
    ''' member's message, and cancels the whole send if any MsgLen exceeds smsLmt. When the total
    ''' parts exceed the balance, the user may accept a partial send, which sendMsg cuts off at the
    ''' balance. On the email path, after its own checks, it stops when no ticked row has an email;
    ''' otherwise it sends to each member and logs the result.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            If rbtSMS.Checked Then
                If clsSMSPack.activeProvider() AndAlso isSendable() Then
                    Cursor = Cursors.WaitCursor
                    sendSMS = True
                    w = OpenLogFile()

                    Dim msgtitle As String = " Send Date & Time         Mobile         Name            Send Status             Message "
                    LogWriteHeading(msgtitle, w)
                    cntCont = 0
                    totMsgCnt = 0
                    contentFill()

                    For m = 0 To dtmembSMS.Rows.Count - 1
                        ' The log is closed before leaving, so the file is released.
                        If dtmembSMS.Rows(m).Item("MsgLen") > clsSMSPack.smsLmt Then
                            w.Close()
                            uMsgE("Length of some messages exceeds " & clsSMSPack.smsLmt)
                            Cursor = Cursors.Default
                            Exit Sub
                        End If
                    Next

                    For sl As Integer = 0 To dtmembSMS.Rows.Count - 1

                        totMsgCnt = totMsgCnt + dtmembSMS.Rows(sl).Item("MsgCount")
                    Next
                    cntCont = 0
                    sendSMS = True
                    If totMsgCnt > clsSMSPack.smsBal Then

                        ' Accepting sends to members in order until the balance is used up;
                        ' declining leaves the log with only its heading.
                        If (MessageBox.Show("Your SMS balance is " & clsSMSPack.smsBal & ".You are attempting to send " & totMsgCnt & " messages.Do you want to send " & clsSMSPack.smsBal & " SMS ?", cnstFormCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes) Then
                            sendMsg()
                        Else
                            uMsgI("Message not send.")
                        End If
                    Else
                        sendMsg()
                    End If

                    msgSend = 0
                    sendSMS = False
                    w.Close()
                    smsTabRefresh()
                    Cursor = Cursors.Default
                End If
                If mobFlag = True Then
                    uMsgE("Some messages are not delivered due to invalid Mobile No.")
                End If
                Cursor = Cursors.Default
            Else
                If ValidSendEmail() = False Then
                    Exit Sub
                End If
                Dim mobnoflag As Integer = 0
                Dim mobnoflag1 As Integer = 0
                For sl As Integer = 0 To dgvMember.Rows.Count - 1
                    If dgvMember.Rows(sl).Cells(0).Value = True Then

                        ' Column 11 is the EmailId column.
                        If IsDBNull(dgvMember.Item(11, sl).Value) Then
                            mobnoflag = 1
                        Else
                            mobnoflag1 = 1
                        End If
                    End If
                Next
                If mobnoflag = 1 And mobnoflag1 = 0 Then
                    uMsgI("There is no Email Id for the selected Member")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                Cursor = Cursors.Default
                w = OpenLogFile("\LogEmail")
                Dim msgtitle As String = "Send Date and Time       Email-Id                                          Status         Message"
                LogWriteHeading(msgtitle, w)
                contentFillEmail()
                w.Close()
                ' contentFillEmail sets mailFlag for missing, invalid or refused addresses.
                If mailFlag = True Then
                    uMsgE("Some messages are not delivered due to invalid Email Id")
                Else
                    uMsgE("Email Send Successfully")
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
