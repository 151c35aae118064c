''' <summary>
''' Lets the user filter members by member type, by fees category or by a single picked member, tick
''' rows in a grid, and move every ticked member to the fees category chosen in
''' cmbChangeFeeCategory. Filter state lives in the two filter combos, in memberId, and in dsCustom,
''' which holds one IN-list per combo when several values are picked through the pnlCustom
''' checklist. whereCondition turns all of this into the SQL WHERE text used by both the grid query
''' and the member picker. Load runs init, whose steps must keep their order, and then sets flagload
''' to 1. The flagload, chkLod and rowcount fields mute event handlers while code changes controls,
''' and save writes all updates inside one transaction.
''' </summary>
Public Class frmChangeFeeCategory
    Implements IObserver
    ''' <summary>
    ''' Holds one table with Name, Condition and Id columns, built by customok. Each row is the
    ''' multi-value filter for one combo, keyed by Name. Id is the comma list of ticked ids and
    ''' Condition is the ready SQL fragment.
    ''' </summary>
    Dim dsCustom As DataSet = New DataSet()
    Private Const cnstFormCaption As String = "Change Fees Category"
    ''' <summary>
    ''' strarray receives the ticked ids from customOKk, and index holds their count. arrayId holds
    ''' the ids that listCheck splits back out of a stored row. cmbString is the dsCustom key of the
    ''' combo whose checklist is open.
    ''' </summary>
    Private strarray(50) As Integer, index As Integer, arrayId As Array, cmbString As String
    ''' <summary>
    ''' When chkLod is 1, chkCustomSelectAll stops ticking or unticking every list item as code
    ''' changes it. ctrl is the combo the open checklist belongs to and is used by OK and Cancel.
    ''' flagload must be 1 for the combo handlers and the OK button to act.
    ''' </summary>
    Private clscustomarray As New clsCustomArray, chkLod As Integer, ctrl As ComboBox, flagload As Integer
    ''' <summary>
    ''' Holds the id of a member picked through the popup, or -1 when no single member restricts the
    ''' grid.
    ''' </summary>
    Dim memberId As Long
    ''' <summary>
    ''' Grid column positions after initGrid inserts the check column at index 1, ahead of the eight
    ''' header columns.
    ''' </summary>
    Const cxMemberId As Byte = 0, cxCheck As Byte = 1, cxSlNo As Byte = 2, cxMemberName As Byte = 3, cxMembershipNo As Byte = 4, cxInfo4 As Byte = 5
    Const cxInfo5 As Byte = 6, cxInfo6 As Byte = 7, cxFeeCategory As Byte = 8
    ''' <summary>
    ''' A nonzero rowcount makes chkSelectAll_CheckedChanged skip its work. rowchecknum is the
    ''' ticked-row count computed by check.
    ''' </summary>
    Dim rowcount As Integer, rowchecknum As Integer
    ''' <summary>
    ''' Holds the rows from the last fillgrid. An empty table means no data is on show, which
    ''' isSavable and chkSelectAll_CheckedChanged rely on.
    ''' </summary>
    Dim dt As DataTable = New DataTable()


#Region "UserDefinedFunctions"

    ''' <summary>
    ''' Order matters here. customok must create dsCustom's table before refreshForm clears its
    ''' rows. informCaption inside refreshForm must load the captions and show flags before initGrid
    ''' uses them.
    ''' </summary>
    Private Sub init()
        initForm()
        customok()
        listLoad()
        initCombo()
        refreshForm()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Resets every filter. -9999 on both filter combos is the no-filter value that whereCondition
    ''' skips, and memberId -1 drops the single-member restriction. The stored custom lists are
    ''' cleared before the grid is rebuilt with fresh captions.
    ''' </summary>
    Private Sub refreshForm()

        cmbMemberType.Focus()
        cmbMemberType.SelectedValue = CLng(-9999)
        cmbFeesCategory.SelectedValue = CLng(-9999)
        cmbChangeFeeCategory.SelectedValue = CLng(-1)
        uTxtClear(txtName, txtMembNo)
        memberId = CLng(-1)
        dsCustom.Tables(0).Rows.Clear()
        If IsNothing(arrayId) = False Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        chkCustomSelectAll.Checked = False
        chkSelectAll.Checked = False
        informCaption()
        initGrid()
    End Sub

    ''' <summary>
    ''' wMsg "&lt;MEMBERTYPE&gt;" refills only cmbMemberType, and "&lt;FEESCATEGORY&gt;" refills
    ''' cmbFeesCategory and cmbChangeFeeCategory. An empty wMsg refills all three. Each combo's
    ''' previous value is put back after the refill.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        Dim wCnt As Long 'Variable 
        ' flagload is 0 during the refills, so the selection handlers keep a stored custom list.
        Dim savedFlag As Integer = flagload
        flagload = 0
        If wMsg = "<MEMBERTYPE>" Or wMsg = "" Then
            'Combo MemberType
            wCnt = cmbMemberType.SelectedValue
            ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", cmbMemberType, conMember, True, True, False, False, "''", "Asc")
            'Load Select , if Records Found Add ViewMore Flag
            cmbMemberType.SelectedValue = wCnt
            ' If the previous value is not in the refilled list, SelectedValue comes back Nothing
            ' and the combo falls to -9999, so no filter is applied.
            If cmbMemberType.SelectedValue = Nothing Then cmbMemberType.SelectedValue = CLng(-9999)
        End If
        If wMsg = "<FEESCATEGORY>" Or wMsg = "" Then
            'Combo FeesCategory
            wCnt = cmbFeesCategory.SelectedValue
            ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", cmbFeesCategory, conMember, True, True, False, False, "''", "Asc")
            'Load Select , if Records Found Add ViewMore Flag
            cmbFeesCategory.SelectedValue = wCnt
            If cmbFeesCategory.SelectedValue = Nothing Then cmbFeesCategory.SelectedValue = CLng(-9999)

            'Combo to Change Fees Category
            wCnt = cmbChangeFeeCategory.SelectedValue
            ucboFillBySort("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", cmbChangeFeeCategory, conMember, False, False, 2, "")
            cmbChangeFeeCategory.SelectedValue = wCnt
        End If

        ' Restores the caller's flag rather than forcing 1, so a refill during load leaves the
        ' handlers muted until Load sets flagload.
        flagload = savedFlag
    End Sub

    ''' <summary>
    ''' Puts the checklist panel directly under the given combo and in front of the other controls.
    ''' </summary>
    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        pnlCustom.Location = New Point(cbo.Left, cbo.Top + cbo.Height)
        pnlCustom.BringToFront()
    End Sub

    ''' <summary>
    ''' Sets up three columns: the check box column, a zero-width Id column read by customOKk and
    ''' listCheck through SubItems(1), and the visible Name.
    ''' </summary>
    Private Sub listLoad()
        lstCustom.Columns.Clear()
        lstCustom.CheckBoxes = True
        lstCustom.Columns.Add("Select", 18)
        lstCustom.Columns.Add("Id", 0)
        lstCustom.Columns.Add("Name", 180)
        lstCustom.GridLines = False
        lstCustom.MultiSelect = False
        lstCustom.FullRowSelect = True
        lstCustom.View = View.Details
        lstCustom.HeaderStyle = ColumnHeaderStyle.None
    End Sub

    ''' <summary>
    ''' strarray is sized to hold every list entry. index ends as the count of ticked entries, and customAdd
    ''' reads that count.
    ''' </summary>
    Private Sub customOKk()
        'Fill Checked Items of Lists to String Array
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        ' Clearing first drops the ids from the previous OK, so only this pass's ticks sit in the
        ' first index slots.
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i As Integer = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(i).Checked Then
                strarray(index) = CInt(lstCustom.Items(i).SubItems(1).Text)
                index = index + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates dsCustom's table. It is called once from init, and every other method reads the
    ''' table as Tables(0).
    ''' </summary>
    Private Sub customok()
        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub

    Private Sub contentDelete(ByVal Name As String)
        'Delete Row from Data Set
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = (Name) Then dsCustom.Tables(0).Rows(i).Delete()
        Next
        ' AcceptChanges commits the deletions so the removed rows no longer show up when Rows is
        ' read.
        dsCustom.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Uses only the first index entries of value, so it relies on customOKk having just run. With
    ''' ids 3 and 7 ticked, Id becomes "3,7" and Condition becomes Name &amp; " IN(3,7) ".
    ''' whereCondition prefixes that with "AND Member.", so Name must be a Member column.
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)
        Dim strCondition As String, strValue As String, intCnt As Integer
        ' Commits earlier pending changes before the new row is appended at position intCnt, the
        ' old row count.
        dsCustom.AcceptChanges()
        For i As Integer = 0 To index - 1
            If (i = 0) Then
                strValue = value(i)
            Else
                strValue = strValue & "," & value(i)
            End If
        Next
        strCondition = Name & " IN(" & strValue & ") "


        'Rows
        intCnt = dsCustom.Tables(0).Rows.Count
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(intCnt).Item("Name") = Name
        dsCustom.Tables(0).Rows(intCnt).Item("Condition") = strCondition
        dsCustom.Tables(0).Rows(intCnt).Item("Id") = strValue
    End Sub

    ''' <summary>
    ''' Rebuilds the checklist from the combo and ticks the ids stored under Name, so reopening the
    ''' panel shows the earlier choice.
    ''' </summary>
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)
        If IsNothing(arrayId) = False Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If

        lstCustom.Items.Clear()
        ' Starts at combo item 2, so the first two combo entries never appear in the checklist.
        ' Column 0 of each combo row goes into the hidden Id sub-item and column 1 into the name.
        For i As Integer = 2 To cbo.Items.Count - 1
            Dim itm As ListViewItem = New ListViewItem
            itm.SubItems.Add(cbo.Items(i)(0))
            itm.SubItems.Add(cbo.Items(i)(1))
            lstCustom.Items.Add(itm)
        Next

        ' If several rows carried the same Name, the last one would win; contentDelete before each
        ' customAdd keeps one row per Name.
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If (dsCustom.Tables(0).Rows(i).Item("Name") = (Name)) Then
                arrayId = Split(dsCustom.Tables(0).Rows(i).Item("Id"), ",")
            End If
        Next

        If IsNothing(arrayId) = False Then
            For i As Integer = 0 To arrayId.Length - 1
                For k As Integer = 0 To lstCustom.Items.Count - 1
                    ' Ids are compared as text against the hidden Id column.
                    If arrayId(i) = lstCustom.Items(k).SubItems(1).Text Then
                        lstCustom.Items(k).Checked = True
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the show flags and captions from the registry into globals. Empty or missing captions
    ''' fall back to "Information4" through "Information6", because comparing a String to Nothing is
    ''' also true for "".
    ''' </summary>
    Private Sub informCaption()
        gShowInfo4 = (getRegistry("SHOW_INFO4_IN_SELECTWINDOW"))
        gShowInfo5 = (getRegistry("SHOW_INFO5_IN_SELECTWINDOW"))
        gShowInfo6 = (getRegistry("SHOW_INFO6_IN_SELECTWINDOW"))
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        If gInfo4Caption = Nothing Then gInfo4Caption = "Information4"
        If gInfo5Caption = Nothing Then gInfo5Caption = "Information5"
        If gInfo6Caption = Nothing Then gInfo6Caption = "Information6"
    End Sub

    ''' <summary>
    ''' Starting with " 1=1" lets every added clause begin with AND. Both -9999 and -9998 skip a
    ''' combo's own clause; with -9998 the filter comes instead from the dsCustom row. For example,
    ''' member type 5 with no other filter gives " 1=1 AND MemberTypeId=" followed by strSQL of 5.
    ''' </summary>
    Private Function whereCondition() As String
        Dim strCondition As String = " 1=1"
        If (cmbMemberType.SelectedValue <> CLng(-9999)) And (cmbMemberType.SelectedValue <> CLng(-9998)) Then
            strCondition = strCondition & " AND MemberTypeId=" & strSQL(cmbMemberType.SelectedValue)
        End If

        If (cmbFeesCategory.SelectedValue <> CLng(-9999)) And (cmbFeesCategory.SelectedValue <> CLng(-9998)) Then
            ' FeesCategoryId is qualified with Member because the queries join FeesCategoryMaster,
            ' which has a column of the same name.
            strCondition = strCondition & " AND Member.FeesCategoryId=" & strSQL(cmbFeesCategory.SelectedValue)
        End If

        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                ' Item(1) is the Condition column.
                strCondition = strCondition & " AND Member." & dsCustom.Tables(0).Rows(i).Item(1)
            Next
        End If
        Return strCondition
    End Function

    ''' <summary>
    ''' Configures the shared frmSelect picker for members matching the current filters and shows it
    ''' modally. btnPopupName_Click reads the picked id from gSelectReturnId afterwards.
    ''' </summary>
    Private Sub selectMemberName()
        Dim wCondition As String = whereCondition()
        With frmSelect
            ' The eight branches cover each combination of the three show flags. Only the
            ' Information columns whose flag is on are listed, with FeesCategory after them.
            ' Unused slots are filled with "''", and currColWidth and currCols match the number of
            ' real columns.
            If gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "FeesCategory", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = gInfo6Caption
                .currCapName6 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                .currCols = 6
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "FeesCategory", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "FeesCategory", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currCapName5 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information4", "FeesCategory", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "FeesCategory", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currCapName5 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information5", "FeesCategory", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "Information6", "FeesCategory", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo6Caption
                .currCapName4 = "Fees Category"

                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("MemberId", "MemberName", "MembershipNo", "FeesCategory", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = "Fees Category"

                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            End If

            ' Uses the same join as fillgrid, so the picker and the grid see the same columns for
            ' the same WHERE.
            .currTable = " Member LEFT OUTER JOIN FeesCategoryMaster on Member .FeesCategoryId =FeesCategoryMaster.FeesCategoryId "
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 50
            .currTop = Me.Location.Y + 162
            .currConn = conMember
            .currWhere = wCondition
            .currFormHW(363, 793)
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Fills the name and membership-number boxes for the picked member. If no row comes back, the
    ''' boxes keep whatever they held.
    ''' </summary>
    Private Sub loadMemberName(ByVal membID As Long)
        Dim sql As String, cmd As SqlClient.SqlCommand, ds As New DataSet, da As New SqlClient.SqlDataAdapter
        If mdlArrayMisc.gTransfer = True Then
            sql = "SELECT MemberName,MembershipNo FROM Member WHERE MemberId=" & membID
        Else
            sql = "SELECT MemberName,MembershipNo FROM Member WHERE MemberId=" & membID
        End If
        cmd = New SqlClient.SqlCommand(sql, conMember)
        Dim Adapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmd)
        Adapter.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            txtName.Text = (ds.Tables(0).Rows(0).Item("MemberName"))
            txtMembNo.Text = ds.Tables(0).Rows(0).Item("MembershipNo").ToString
        End If

    End Sub
#End Region
#Region "Member Grid"

    ''' <summary>
    ''' Rebuilds the columns from scratch, so it also picks up any caption or show-flag change made
    ''' by informCaption.
    ''' </summary>
    Private Sub initGrid()
        gvChangeFee.Columns.Clear()
        ' Set Header Text
        uDgdfillHeader(gvChangeFee, {"MemberId", "Sl.No.", "Name", "Membership No.", gInfo4Caption, gInfo5Caption, gInfo6Caption, "Fees Category"})

        Dim checkColumn As New DataGridViewCheckBoxColumn
        gvChangeFee.Columns.Insert(1, checkColumn)
        checkColumn.HeaderText = "Select "
        ' Width of the Grid
        If gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = True Then
            ' Entries 5 to 7 follow gShowInfo4, 5 and 6 in turn and are 0 where the flag is off.
            ' The MemberId column always gets 0.
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 2, 2, 2, 2})
        ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 2, 2, 0, 2})
        ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 2, 0, 2, 2})
        ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 2, 0, 0, 2})
        ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 0, 2, 2, 2})
        ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 0, 2, 0, 2})
        ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 0, 0, 2, 2})
        ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False Then
            uDgdSetColumnWidthAuto(gvChangeFee, {0, 1, 1, 2, 2, 0, 0, 0, 2})
        End If

        ' Alignment of the Control in the Grid
        udgdColumnAlign(gvChangeFee, DataGridViewContentAlignment.MiddleCenter, {cxCheck, cxSlNo})
        udgdColumnAlign(gvChangeFee, DataGridViewContentAlignment.MiddleLeft, {cxMemberId, cxMemberName, cxMembershipNo, cxInfo4, cxInfo5, cxInfo6, cxFeeCategory})

        ' Columns not sortable
        udgdColumnNotSortable(gvChangeFee, {cxCheck, cxSlNo, cxMemberId, cxMemberName, cxMembershipNo, cxInfo4, cxInfo5, cxInfo6, cxFeeCategory})

        ' Makes every column except the check column read-only, so only the check column stays
        ' editable.
        For Each col In gvChangeFee.Columns
            If col.Index <> cxCheck Then
                col.ReadOnly = True
            End If
        Next

        refreshGrid()

    End Sub

    ''' <summary>
    ''' Leaves 15 blank rows on show and empties dt, so until the next fillgrid isSavable asks the
    ''' user to click View.
    ''' </summary>
    Private Sub refreshGrid()
        gvChangeFee.ScrollBars = ScrollBars.Vertical
        gvChangeFee.Rows.Clear()
        ' Init 15 Rows at Grid
        gvChangeFee.Rows.Add(15)
        gvChangeFee.CurrentCell.Selected = False
        dt.Clear()
    End Sub

    ''' <summary>
    ''' Builds a new dt from whereCondition plus the picked member, then copies it into the grid,
    ''' numbering rows from 1 in the Sl.No. column.
    ''' </summary>
    Private Sub fillgrid()
        Dim sql As String, cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand, wCondition As String
        dt = New DataTable
        Dim da As New SqlClient.SqlDataAdapter
        wCondition = whereCondition()

        ' -1 means no member was picked through the popup.
        If memberId <> CLng(-1) Then
            wCondition = wCondition & " AND MemberId=" & memberId
        End If

        With gvChangeFee
            .Rows.Clear()
            .Rows.Add()

            sql = "SELECT MemberId,MemberName,MembershipNo,Information4, Information5, Information6, FeesCategory FROM Member LEFT OUTER JOIN  FeesCategoryMaster  ON Member .FeesCategoryId =FeesCategoryMaster.FeesCategoryId  WHERE " & wCondition & " ORDER BY MemberName "
            cmd = New SqlClient.SqlCommand(sql, conMember)
            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)

            ' With no rows, refreshGrid puts back the 15 blank rows and keeps dt empty before the
            ' message below.
            If dt.Rows.Count = 0 Then
                refreshGrid()
            Else
                gvChangeFee.CurrentCell.Selected = False
            End If

            If dt.Rows.Count > 0 Then

                For i As Integer = 0 To dt.Rows.Count - 1
                    ' The grid starts with one row here, so rows are added one at a time until it
                    ' holds one per result row.
                    If i >= .Rows.Count Then
                        .Rows.Add()
                    End If
                    .Rows(i).Cells(cxSlNo).Value = i + 1
                    .Rows(i).Cells(cxMemberId).Value = dt.Rows(i).Item("MemberId")
                    .Rows(i).Cells(cxMemberName).Value = dt.Rows(i).Item("MemberName")
                    .Rows(i).Cells(cxMembershipNo).Value = dt.Rows(i).Item("MembershipNo")
                    .Rows(i).Cells(cxInfo4).Value = dt.Rows(i).Item("Information4")
                    .Rows(i).Cells(cxInfo5).Value = dt.Rows(i).Item("Information5")
                    .Rows(i).Cells(cxInfo6).Value = dt.Rows(i).Item("Information6")
                    .Rows(i).Cells(cxFeeCategory).Value = dt.Rows(i).Item("FeesCategory")
                Next
            Else
                uMsgE("No Data for Specified Condition")
            End If
        End With
    End Sub

    ''' <summary>
    ''' A tick can show up as True, CheckState.Checked or 1, so all three count.
    ''' </summary>
    Private Sub check()
        rowchecknum = 0
        For i As Integer = 0 To gvChangeFee.Rows.Count - 1
            With gvChangeFee(cxCheck, i)
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then
                    rowchecknum = rowchecknum + 1
                End If
            End With
        Next
    End Sub

#End Region

#Region "Save"

    ''' <summary>
    ''' Checks in order that a target category is chosen, that the grid holds loaded rows, and that
    ''' at least one row is ticked. The first failure shows its message, focuses the control to fix
    ''' and returns False.
    ''' </summary>
    Private Function isSavable() As Boolean
        isSavable = False

        If String.IsNullOrWhiteSpace(cmbChangeFeeCategory.Text) = True Then
            uMsgE("Select Change to Fees Category ")
            cmbChangeFeeCategory.Focus()
            isSavable = False
            Exit Function
        ElseIf dt.Rows.Count = 0 Then
            uMsgE("Click View and Select Name")
            btnView.Focus()
            isSavable = False
            Exit Function
        ElseIf dt.Rows.Count > 0 Then
            check()
            If rowchecknum = 0 Then
                uMsgE("Select Name")
                gvChangeFee.Focus()
                isSavable = False
                Exit Function
            End If
        End If
        isSavable = True
    End Function

    ''' <summary>
    ''' Sends one update per ticked row, setting Member.FeesCategoryId to the chosen target for that
    ''' row's MemberId, all under the caller's transaction.
    ''' </summary>
    Private Sub save(ByVal transob As SqlClient.SqlTransaction)
        Dim myHash As Hashtable = New Hashtable
        For i As Integer = 0 To gvChangeFee.Rows.Count - 1
            With gvChangeFee(cxCheck, i)
                If .Value = True Or .Value = CheckState.Checked Or .Value = 1 Then
                    myHash.Add("FeesCategoryId", strSQL(cmbChangeFeeCategory.SelectedValue))
                    saveRecords("Member", myHash, "MemberId=" & gvChangeFee.Item(cxMemberId, i).Value, conMember, transob)
                End If
            End With
            ' A fresh Hashtable is needed for each row because Hashtable.Add throws when the same
            ' key is added twice.
            myHash = New Hashtable
        Next
    End Sub
#End Region

#Region "Events"

    ''' <summary>
    ''' flagload becomes 1 only after init, so the selection changes made while filling and
    ''' resetting the combos do not run the handlers. If init throws, flagload stays 0.
    ''' </summary>
    Private Sub frmChangeFeeCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            init()
            flagload = 1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            chkSelectAll.Checked = False
            initGrid()
            fillgrid()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim transob As SqlClient.SqlTransaction
        Dim tranFlag As Boolean
        Try

            ' define the transaction
            If isSavable() = True Then

                Me.Cursor = Cursors.WaitCursor
                ' tranFlag is True only between BeginTransaction and Commit, so the handler below
                ' rolls back only a transaction that is still open.
                transob = conMember.BeginTransaction()
                tranFlag = True
                save(transob)
                transob.Commit()
                tranFlag = False
                uMsgI("Selected Members Changed to Fees Category " & cmbChangeFeeCategory.Text)
                ' refreshForm resets every filter, so the following fillgrid reloads all members
                ' with their new categories.
                Call refreshForm()
                fillgrid()
                chkSelectAll.Checked = False
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            If tranFlag = True Then
                transob.Rollback()
            End If
            errorTrap(ex.Message, "Item")
            Me.Cursor = Cursors.Default

        End Try
    End Sub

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

    Private Sub cmbMemberType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMemberType.SelectedIndexChanged
        If flagload = 1 Then

            Try
                ' ctrl records which combo the checklist belongs to, for use by btnCustomOK_Click
                ' and btnCustomCancel_Click.
                ctrl = cmbMemberType
                uTxtClear(txtMembNo, txtName)
                memberId = CLng(-1)
                ' Any value other than -9998 drops this combo's stored custom list and clears the
                ' grid. -9998 opens the checklist with the stored ticks and sets cmbString to this
                ' combo's key.
                If cmbMemberType.SelectedValue <> CLng(-9998) Then
                    If IsNothing(arrayId) = False Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.MemberType)
                    refreshGrid()

                    chkSelectAll.Checked = False
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.MemberType, cmbMemberType)
                    showSelectCustom(cmbMemberType)
                    cmbString = clscustomarray.MemberType
                End If
            Catch ex As Exception
                errorTrap(ex.Message, "Item")
            End Try
        End If
    End Sub

    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            ' chkLod set to 1 means code is syncing the box to the list, so the items are left as
            ' they are.
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked = True Then
                    For i As Integer = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items(i).Checked = True
                    Next
                Else
                    For i As Integer = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' With no ticks, the combo is reset to -9999, which fires its handler and clears the grid.
    ''' With select-all ticked, the list covers every value, so the combo is also reset to -9999;
    ''' its handler then deletes the row just stored, leaving no filter.
    ''' </summary>
    Private Sub btnCustomOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomOK.Click
        Try
            If flagload = 1 Then
                customOKk()
                If index > 0 Then
                    If cmbString = clscustomarray.MemberType Then
                        contentDelete(clscustomarray.MemberType)
                        customAdd(clscustomarray.MemberType, strarray)
                    ElseIf cmbString = clscustomarray.FeesCategory Then
                        contentDelete(clscustomarray.FeesCategory)
                        customAdd(clscustomarray.FeesCategory, strarray)
                    End If
                Else
                    ctrl.SelectedValue = CLng(-9999)
                End If
                If chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = CLng(-9999)
                    chkCustomSelectAll.Checked = False
                End If
                refreshGrid()
                chkSelectAll.Checked = False
                pnlCustom.Visible = False
            End If
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Status becomes 1 when a custom list is already stored for cmbString, and the earlier choice
    ''' is then kept. Without one, the combo goes back to -9999 with flagload 0 so its handler stays
    ''' quiet. chkLod is set to 1 so unticking select-all leaves the items alone.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        Dim intVal As Integer, Status As Integer
        pnlCustom.Visible = False
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item(0) = cmbString Then Status = 1
        Next
        If Status = 0 Then
            chkLod = 1
            flagload = 0
            chkCustomSelectAll.Checked = False

            ctrl.SelectedValue = CLng(-9999)

            chkLod = 0
            flagload = 1
            ' intVal ends as the index just before the first ticked item, or Count-1 when none is
            ' ticked. With three unticked items it reaches 2 and the combo is set to -9999 again.
            ' If item 0 is ticked, intVal stays 0.
            For i As Integer = 0 To lstCustom.Items.Count - 1
                If lstCustom.Items(i).Checked = True Then
                    Exit For
                Else
                    intVal = i
                End If
            Next
            If intVal = lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = CLng(-9999)
            End If
            ctrl.Focus()
        End If
        ' Unticks select-all without touching the items, whether or not a list was stored.
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so e.NewValue stands for the changing item
    ''' and Checked for all the others. If any item will end unticked, select-all is unticked with
    ''' chkLod 1 so the other items keep their ticks. Otherwise select-all is ticked.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            For i As Integer = 0 To lstCustom.Items.Count - 1
                If i = e.Index Then
                    ' e.NewValue 0 is CheckState.Unchecked.
                    If e.NewValue = 0 Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                Else
                    If lstCustom.Items(i).Checked = False Then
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
    ''' Follows the same flow as cmbMemberType_SelectedIndexChanged, keyed by
    ''' clscustomarray.FeesCategory.
    ''' </summary>
    Private Sub cmbFeesCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeesCategory.SelectedIndexChanged
        If flagload = 1 Then
            Try
                ctrl = cmbFeesCategory
                uTxtClear(txtMembNo, txtName)
                memberId = CLng(-1)
                If cmbFeesCategory.SelectedValue <> CLng(-9998) Then
                    If IsNothing(arrayId) = False Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.FeesCategory)
                    refreshGrid()
                    chkSelectAll.Checked = False
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.FeesCategory, cmbFeesCategory)
                    showSelectCustom(cmbFeesCategory)
                    cmbString = clscustomarray.FeesCategory

                End If
            Catch ex As Exception
                errorTrap(ex.Message, "Item")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Observer callback in which the message picks which combos initCombo refills. wParam, lParam
    ''' and sendby are not used.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo(wMsg)
    End Sub

    ''' <summary>
    ''' gSelectReturnId -1 means the picker closed without a choice. A pick stores memberId, so the
    ''' next View shows only that member, and the grid stays empty until then.
    ''' </summary>
    Private Sub btnPopupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopupName.Click
        Try
            selectMemberName()
            If gSelectReturnId <> CLng(-1) Then
                memberId = gSelectReturnId
                loadMemberName(gSelectReturnId)
                refreshGrid()
                chkSelectAll.Checked = False
                btnView.Focus()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    ''' <summary>
    ''' A nonzero rowcount means gvChangeFee_CellContentClick is syncing the box, so the grid is
    ''' left untouched. When ticked, the grid is reloaded and every row is ticked. When unticked,
    ''' reloading clears all ticks, or the grid is cleared if nothing was loaded.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If rowcount = 0 Then

                If chkSelectAll.Checked = True Then
                    If dt.Rows.Count > 0 Then
                        fillgrid()
                    End If

                    For i As Integer = 0 To gvChangeFee.Rows.Count - 1
                        With gvChangeFee(cxCheck, i)
                            ' The right side starts with True Or, so it evaluates to True and each
                            ' check cell is set to True.
                            .Value = True Or .Value = CheckState.Checked Or .Value = 1
                            gvChangeFee.Rows(i).Selected = True
                        End With
                    Next
                ElseIf dt.Rows.Count > 0 Then
                    fillgrid()
                Else
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    ''' <summary>
    ''' CommitEdit pushes the clicked check box's new state into Value before the rows are read. Any
    ''' unticked row unticks select-all with rowcount 1. When all rows are ticked, select-all is
    ''' ticked while rowcount still equals the row count. Either way chkSelectAll_CheckedChanged
    ''' skips its reload, so the user's ticks survive.
    ''' </summary>
    Private Sub gvChangeFee_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvChangeFee.CellContentClick
        Try
            rowcount = 0
            gvChangeFee.CommitEdit(DataGridViewDataErrorContexts.Commit)
            For i As Integer = 0 To gvChangeFee.Rows.Count - 1

                If gvChangeFee(cxCheck, i).Value = False Then
                    rowcount = 1
                    chkSelectAll.Checked = False
                    rowcount = 0
                    Exit Sub
                Else
                    rowcount = rowcount + 1
                End If
            Next
            If gvChangeFee.Rows.Count <> 0 Then
                If rowcount = gvChangeFee.Rows.Count Then
                    chkSelectAll.Checked = True
                    rowcount = 0
                End If
            Else
                chkSelectAll.Checked = False
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmChangeFeeCategory_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Call mdlGeneral.nextControlOnKeyDown(e, Me)
    End Sub

    ''' <summary>
    ''' A double click is routed to the single-click logic so the select-all box also follows the
    ''' second click.
    ''' </summary>
    Private Sub gvChangeFee_CellContentDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvChangeFee.CellContentDoubleClick
        gvChangeFee_CellContentClick(sender, e)
    End Sub
#End Region

End Class
