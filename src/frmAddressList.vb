' Builds and shows a report of current members and one chosen address column, filtered by four
' lookup combo boxes, a pop-up multi-select list and an optional single member. Each combo has two
' sentinel values: -9999 adds no filter, and -9998 opens pnlCustom, whose checked ids are stored
' as one "Name IN(...)" row per category in dsCustom. The combo SelectedIndexChanged handlers, the
' panel's OK and Cancel buttons and the select-all box keep that table, the list checks and the
' combo values in step, using flagload and chkLod to stop their own handlers from running during
' programmatic changes. ViewReport and selectMember both read the combos and dsCustom to build a
' WHERE clause, and the member chosen through frmSelect narrows the report to one MemberId.
Imports Microsoft.Reporting.WinForms
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Public Class frmAddressList


#Region "Form Variable"

    '''''' Form variables


    Private reportPath As String

    ''' <summary>
    ''' Stays 0 until the Load handler finishes init, so the combo handlers skip the custom-list
    ''' logic while the combos are first filled; btnCustomCancel_Click and initCombo set it to 0
    ''' again for a moment so that programmatic changes do not touch dsCustom.
    ''' </summary>
    Private flagload As Integer
    ''' <summary>
    ''' Its table, built by customok, has columns Name, Condition and Id, with at most one row per
    ''' category: contentDelete always runs before customAdd.
    ''' </summary>
    Private dsCustom As New DataSet
    ''' <summary>
    ''' Starts with slots 0 to 50 and grows to fit the custom list when it has more items.
    ''' </summary>
    Private strarray(50) As Integer
    ''' <summary>
    ''' Number of checked ids that customOKk copied into strarray; customAdd reads only that many.
    ''' </summary>
    Private index As Integer
    ''' <summary>
    ''' Ids split from a stored row's Id text, used by listCheck to re-check list items when a
    ''' category's panel reopens.
    ''' </summary>
    Private arrayId As Array
    ''' <summary>
    ''' Category whose custom list the open panel is editing; set when a combo selects -9998 and
    ''' read by the OK and Cancel handlers.
    ''' </summary>
    Private cmbString As String
    Dim clscustomarray As New clsCustomArray
    '''''' for setting check boxes it is 1 and uncheck it becomes 0.
    Private chkLod As Integer
    '''''' variable for custom
    Private ctrl As ComboBox

    ''' <summary>
    ''' Set by loadMember; reset by refreshForm and by every combo selection change, because a new
    ''' filter may exclude the chosen member.
    ''' </summary>
    Dim memberId As Long '-1 for all members

#End Region

#Region "Form Function"

    ''''' Form functions

    Private Sub init()
        ' customok must run before refreshForm, which clears rows of dsCustom.Tables(0) and fails
        ' if that table does not exist yet; initCombo fills the combos that refreshForm then sets
        ' to -9999.
        showTitleIcon(Me)
        Me.customok()
        listLoad()
        initCombo()
        refreshForm()
    End Sub

    ''' <summary>
    ''' Puts every filter back to its default, with no filter, the permanent address column, no
    ''' custom lists and no chosen member.
    ''' </summary>
    Private Sub refreshForm()
        cmbMemberType.Focus()
        cmbMemberType.SelectedValue = -9999L
        cmbFeesCategory.SelectedValue = -9999L
        cmbArea.SelectedValue = -9999L
        cmbDistrict.SelectedValue = -9999L
        rdbPermanent.Checked = True
        ' When flagload is 1, setting the combos above has already fired their handlers, which
        ' delete each category row; this also clears rows for any category whose value did not
        ' change.
        dsCustom.Tables(0).Rows.Clear()
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        chkCustomSelectAll.Checked = False

        memberId = -1

        uTxtClear(txtMembershipNo, txtName)

    End Sub

    ''' <summary>
    ''' wMsg picks one combo by its token, or refills all four when it is empty, and each refill
    ''' keeps the user's selection where the reloaded list still holds that value.
    ''' </summary>
    Sub initCombo(Optional ByVal wMsg As String = "")
        Dim Value As Long
        ' flagload is 0 during the refills, so the selection handlers keep a stored custom list.
        Dim savedFlag As Integer = flagload
        flagload = 0

        If (wMsg = "<AREA>") Or (wMsg = "") Then
            Value = cmbArea.SelectedValue
            ucbofillAdvanced("AreaId", "Area", "AreaMaster", cmbArea, conMember, True, True, False, False, "''", "Asc")
            cmbArea.SelectedValue = Value
            ' The previous value is not in the reloaded list, so the combo falls back to the
            ' no-filter sentinel.
            If cmbArea.SelectedValue = Nothing Then
                cmbArea.SelectedValue = -9999L
            End If
        End If

        If (wMsg = "<DISTRICT>") Or (wMsg = "") Then
            Value = cmbDistrict.SelectedValue
            ucbofillAdvanced("DistrictId", "District", "DistrictMaster", cmbDistrict, conMember, True, True, False, False, "''", "Asc")
            cmbDistrict.SelectedValue = Value
            If cmbDistrict.SelectedValue = Nothing Then
                cmbDistrict.SelectedValue = -9999L
            End If
        End If

        If (wMsg = "<MEMBERTYPE>") Or (wMsg = "") Then
            Value = cmbMemberType.SelectedValue
            ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", cmbMemberType, conMember, True, True, False, False, "''", "Asc")
            cmbMemberType.SelectedValue = Value
            If cmbMemberType.SelectedValue = Nothing Then
                cmbMemberType.SelectedValue = -9999L
            End If
        End If

        If (wMsg = "<FEESCATEGORY>") Or (wMsg = "") Then
            Value = cmbFeesCategory.SelectedValue
            ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", cmbFeesCategory, conMember, True, True, False, False, "''", "Asc")
            cmbFeesCategory.SelectedValue = Value
            If cmbFeesCategory.SelectedValue = Nothing Then
                cmbFeesCategory.SelectedValue = -9999L
            End If
        End If

        flagload = savedFlag
    End Sub

    ''' <summary>
    ''' Builds the query text from the current filters, runs it on conMember and passes the result
    ''' to showViewer, or shows a message when no row matches.
    ''' </summary>
    Private Sub ViewReport()


        Dim forReportLocation As String
        Dim orderBy As String = ""

        Dim reportSource As New ReportDataSource
        Dim dSet As New DataSet
        Dim dAdapter As New SqlDataAdapter
        Dim dCmd As New SqlCommand

        Dim qry As String = ""

        Dim rptmem As New AddresList

        ' forming where condition
        If memberId <> -1 Then
            qry = qry + " AND Member.MemberId = " & memberId
        End If

        If cmbMemberType.SelectedValue <> -9999 And cmbMemberType.SelectedValue <> -9998 Then
            qry = qry + " AND Member.MemberTypeId=" & strSQL(cmbMemberType.SelectedValue)
        End If


        If cmbFeesCategory.SelectedValue <> -9999 And cmbFeesCategory.SelectedValue <> -9998 Then
            qry = qry + " AND Member.FeesCategoryId=" & strSQL(cmbFeesCategory.SelectedValue)
        End If


        If cmbDistrict.SelectedValue <> -9999 And cmbDistrict.SelectedValue <> -9998 Then
            qry = qry + " AND Member.DistrictId=" & strSQL(cmbDistrict.SelectedValue)
        End If

        If cmbArea.SelectedValue <> -9999 And cmbArea.SelectedValue <> -9998 Then
            qry = qry + " AND Member.AreaId=" & strSQL(cmbArea.SelectedValue)
        End If

        ' Column 1 is Condition, so each stored row adds, for example, " AND Member.X IN(3,7) "
        ' for a category named X with ids 3 and 7 checked.
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For m As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                qry = qry & " AND Member." & dsCustom.Tables(0).Rows(m).Item(1)
            Next
        End If
        ' The radio buttons choose which address column is returned under the alias Address; the
        ' rows are always sorted by MemberName.
        If rdbPermanent.Checked = True Then
            orderBy = "PermanentAdress"
        End If

        If rdbPresent.Checked = True Then
            orderBy = "PresentAddress"
        End If


        If rdbOffice.Checked = True Then
            orderBy = "OfficeAddress"
        End If

        ' The base clause keeps only members whose DOR and ReleavingReasonId are both null, and
        ' the filters built above are appended after it, each starting with AND.
        qry = " SELECT MemberId, MemberName, " & orderBy & " AS Address FROM Member " & " WHERE (DOR IS  NULL AND ReleavingReasonId IS  NULL)" & qry & " ORDER BY MemberName"

        ' Give Sql Command
        dCmd = New SqlCommand(qry, conMember)

        ' Give Select Command to Adapter
        dAdapter = New SqlDataAdapter(dCmd)

        ' Fill DataSet usisng DataAdapter
        dAdapter.Fill(dSet)

        If dSet.Tables(0).Rows.Count > 0 Then
            ' The table is renamed before the viewer gets the data set; showViewer receives the
            ' report object and the file name AddresList.rpt.
            dSet.Tables(0).TableName = "dtAddressList"
            ' Show Viewer
            showViewer(rptmem, dSet, "AddresList.rpt", Nothing)
        Else
            uMsgE("No Data for Specified Condition") 'No Data
        End If

    End Sub

    ''' <summary>
    ''' Combo coordinates are relative to GroupBox1, so the group box offset is added to place the
    ''' panel directly under the combo in form coordinates.
    ''' </summary>
    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        pnlCustom.Location = New Point(cbo.Left + GroupBox1.Left, cbo.Top + cbo.Height + GroupBox1.Top)
        pnlCustom.BringToFront()
    End Sub

    Private Sub listLoad()

        lstCustom.Columns.Clear()
        lstCustom.CheckBoxes = True

        lstCustom.Columns.Add("Select", 18)
        ' Width 0 hides the Id column; SubItems(1) holds the id and SubItems(2) the name, because
        ' SubItems(0) is the item's own empty text.
        lstCustom.Columns.Add("Id", 0)
        lstCustom.Columns.Add("Name", 180)

        lstCustom.GridLines = False
        lstCustom.MultiSelect = False
        lstCustom.FullRowSelect = True
        lstCustom.View = View.Details
        lstCustom.HeaderStyle = ColumnHeaderStyle.None

    End Sub

    ''' <summary>
    ''' Copies the ids of checked list items into the front of strarray and counts them in index;
    ''' with 60 items the array is redimensioned to bounds 0 to 59, and checking items 2 and 5 gives
    ''' strarray(0) and strarray(1) with index 2.
    ''' </summary>
    Private Sub customOKk()
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For k As Integer = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(k).Checked = True Then
                strarray(index) = lstCustom.Items(k).SubItems(1).Text
                index = index + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called once from init, so the data set ends up with exactly one table.
    ''' </summary>
    Private Sub customok()

        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")

    End Sub

    ''' <summary>
    ''' Removes the stored row for one category; AcceptChanges then commits the deletion so later
    ''' readers of the table do not meet a row in the deleted state.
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
    ''' AcceptChanges first commits any pending changes before the new row is appended at the index
    ''' equal to the old row count.
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)
        dsCustom.AcceptChanges()

        Dim cstring As String
        Dim ccondition As String
        ' Only the first index entries are used; the rest of the slots hold zeros from
        ' Array.Clear.
        For i As Integer = 0 To index - 1
            If i = 0 Then
                cstring = value(i)
            Else
                cstring = cstring & "," & value(i)
            End If
        Next
        ' For Name X and ids 3 and 7, cstring is "3,7" and the condition is "X IN(3,7) "; the bare
        ' id list is also kept in the Id column for listCheck.
        ccondition = Name + " IN(" + (cstring) + ") "

        Dim rowno As Integer
        rowno = dsCustom.Tables(0).Rows.Count
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(rowno).Item("Name") = Name
        dsCustom.Tables(0).Rows(rowno).Item("Condition") = ccondition
        dsCustom.Tables(0).Rows(rowno).Item("Id") = cstring
    End Sub

    ''' <summary>
    ''' Fills the panel list from the combo's own items and re-checks the ids saved earlier for this
    ''' category, so reopening a custom list shows the earlier choice.
    ''' </summary>
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)

        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If

        Me.lstCustom.Items.Clear()

        ' The loop starts at index 2, so the combo's first two items are not offered in the list;
        ' each item is read as a row whose column 0 is the id and column 1 is the name.
        For i As Integer = 2 To cbo.Items.Count - 1
            Dim qList = New ListViewItem
            qList.SubItems.Add(cbo.Items(i)(0)) '''member type ID
            qList.SubItems.Add(cbo.Items(i)(1)) '''membep type Name 
            lstCustom.Items.Add(qList)
        Next

        ' Only the row whose Name matches is split; if none matches, arrayId keeps its cleared
        ' contents from above and no item is checked.
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                arrayId = Split(dsCustom.Tables(0).Rows(i).Item("Id"), ",")
            End If
        Next

        If Not IsNothing(arrayId) Then
            For i As Integer = 0 To arrayId.Length - 1
                For k As Integer = 0 To lstCustom.Items.Count - 1
                    ' The comparison is on the text form of the ids, matching the text in the
                    ' hidden Id column.
                    If arrayId(i) = lstCustom.Items(k).SubItems(1).Text Then
                        lstCustom.Items(k).Checked = True
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Blocks the report while the custom panel is open, because choices not yet confirmed with OK
    ''' are not in dsCustom.
    ''' </summary>
    Private Function isViewable() As Boolean
        If pnlCustom.Visible Then
            uMsgE("Click OK Or Cancel")
            Me.btnCustomOK.Focus()
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Enter moves focus to the next tab stop, wrapping and entering nested containers, except
    ''' inside a multiline TextBox or RichTextBox, where Enter stays in the control.
    ''' </summary>
    Private Sub nextControlOnKeyDownMemberReport(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal frmObj As Form)
        If e.KeyCode = Keys.Enter Then
            If TypeOf (frmObj.ActiveControl) Is TextBox Then
                If CType(frmObj.ActiveControl, TextBox).Multiline = False Then
                    frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
                End If
            ElseIf TypeOf (frmObj.ActiveControl) Is RichTextBox Then
                If CType(frmObj.ActiveControl, RichTextBox).Multiline = False Then
                    frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
                End If
            Else
                frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the same filters as ViewReport, starting from "1=1" so each added clause can begin
    ''' with AND, but without the member id, and opens frmSelect to pick one member from that set.
    ''' </summary>
    Private Sub selectMember()

        Dim currWhere = "1=1"
        If cmbMemberType.SelectedValue <> -9999 And cmbMemberType.SelectedValue <> -9998 Then
            currWhere = currWhere + " AND Member.MemberTypeId=" & strSQL(cmbMemberType.SelectedValue)
        End If


        If cmbFeesCategory.SelectedValue <> -9999 And cmbFeesCategory.SelectedValue <> -9998 Then
            currWhere = currWhere + " AND Member.FeesCategoryId=" & strSQL(cmbFeesCategory.SelectedValue)
        End If


        If cmbDistrict.SelectedValue <> -9999 And cmbDistrict.SelectedValue <> -9998 Then
            currWhere = currWhere + " AND Member.DistrictId=" & strSQL(cmbDistrict.SelectedValue)
        End If

        If cmbArea.SelectedValue <> -9999 And cmbArea.SelectedValue <> -9998 Then
            currWhere = currWhere + " AND Member.AreaId=" & strSQL(cmbArea.SelectedValue)
        End If

        If dsCustom.Tables(0).Rows.Count > 0 Then
            For m As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                currWhere = currWhere & " AND Member." & dsCustom.Tables(0).Rows(m).Item(1)
            Next
        End If

        With frmSelect
            .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
            .currTable = " Member  "
            .currOrderBy = "MemberName"

            .IsExtendedSearch = True

            .currLeft = Me.Location.X + 125
            .currTop = Me.Location.Y + 140
            .currConn = conMember
            .currWhere = currWhere
            .currFormHW(275, 600)

            .currCapName1 = "Member Name"
            .currCapName2 = "Membership No"

            .currColWidth(15, 17, 0, 0, 0, 0, 0, 0, 0, 0)

            .currCols = 4

            ' Shown modally, so btnPopMember_Click reads gSelectReturnId only after the picker
            ' closes.
            .ShowDialog()

        End With

    End Sub

    ''' <summary>
    ''' Leaves memberId and the text boxes unchanged when no member has that id.
    ''' </summary>
    Private Sub loadMember(ByVal currentId As Long)

        Dim root As New DataTable

        root = getDataTable("SELECT MemberId,MembershipNo,MemberName FROM Member WHERE MemberId=" & currentId, conMember, Nothing)
        If root.Rows.Count > 0 Then
            memberId = root.Rows(0).Item("MemberId")
            txtMembershipNo.Text = root.Rows(0).Item("MembershipNo").ToString
            txtName.Text = root.Rows(0).Item("MemberName").ToString

        End If
    End Sub

#End Region

    Private Sub frmAddressList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            ' init runs while flagload is still 0, so setting the combos does not open the panel
            ' or touch dsCustom; flagload becomes 1 only afterwards.
            Me.init()
            reportPath = Application.StartupPath & "\\Rdlc\\"
            flagload = 1
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Cursor = Cursors.WaitCursor
            ' isViewable shows its own message and focuses OK when the panel is open, so nothing
            ' more is done here in that case.
            If isViewable() = True Then
                ViewReport()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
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
#Region "Combo Box Stack"

    '''''''''''''''''' those control which are in services use o combo to implement
    ''''''''''''''' custom code these controls are cmbMemberType ,cmbFeesCategoryId ,cmbAreaId and cmbDistrictid
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            ' chkLod is 1 when code clears this box only to update its look, so the list items
            ' keep their check marks.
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
    ''' Saves the checked ids as the stored row for the category in cmbString and closes the panel.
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
                    ElseIf cmbString = clscustomarray.District Then
                        contentDelete(clscustomarray.District)
                        customAdd(clscustomarray.District, strarray)
                    ElseIf cmbString = clscustomarray.Area Then
                        contentDelete(clscustomarray.Area)
                        customAdd(clscustomarray.Area, strarray)
                    End If
                Else
                    ' With nothing checked the combo returns to -9999; with flagload 1 its handler
                    ' then deletes any stored row for this category.
                    ctrl.SelectedValue = -9999L
                End If

                ' Checking every item adds no real filter, so the combo is reset and its handler
                ' deletes the row just added; clearing the box with chkLod at 0 then also unchecks
                ' every list item.
                If chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = -9999L
                    chkCustomSelectAll.Checked = False
                End If

                Me.pnlCustom.Visible = False
            End If
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the panel without saving the list; any row saved earlier for this category is kept.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click

        Me.pnlCustom.Visible = False
        Dim cindex As Integer
        Dim cIndex1 As Integer

        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item(0) = cmbString Then
                cIndex1 = 1
            End If
        Next

        ' No saved row exists for this category, so the combo cannot stay at -9998 and is moved
        ' back to -9999.
        If cIndex1 = 0 Then
            chkLod = 1
            ' With flagload 0 the combo handler skips contentDelete and the panel logic, and
            ' chkLod 1 lets the select-all box clear without unchecking the list.
            flagload = 0

            chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L

            chkLod = 0
            flagload = 1

            For i As Integer = 0 To lstCustom.Items.Count - 1
                If lstCustom.Items(i).Checked = True Then
                    Exit For
                End If
                cindex = i
            Next
            If cindex = lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = -9999L
            End If

            ctrl.Focus()
        End If
        ' Clears the select-all box in every case, leaving the list items' check marks as they
        ' are.
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item changes, so e.NewValue gives the clicked item's coming state
    ''' and the other items are read as they stand.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            For i As Integer = 0 To lstCustom.Items.Count - 1
                If i = e.Index Then
                    ' NewValue 0 is CheckState.Unchecked; one unchecked item means the list is not
                    ' fully selected, so the box is cleared with chkLod 1 to keep the other
                    ' checks.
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
            ' Reached only when the clicked item is being checked and every other item is already
            ' checked.
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

    Private Sub cmbFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFeesCategory.KeyDown
        ' On the custom sentinel, Enter moves focus into the panel list.
        If cmbFeesCategory.SelectedValue = -9998 And e.KeyValue = Keys.Enter Then
            Me.lstCustom.Focus()
        End If
    End Sub

    Private Sub cmbMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMemberType.KeyDown
        If cmbMemberType.SelectedValue = -9998 And e.KeyValue = Keys.Enter Then
            Me.lstCustom.Focus()
        End If
    End Sub


    Private Sub cmbMemberType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMemberType.SelectedIndexChanged
        Try

            ' Runs even while flagload is 0, so any filter change drops the chosen member.
            memberId = -1
            uTxtClear(txtMembershipNo, txtName)

            If flagload = 1 Then
                ctrl = cmbMemberType
                ' Any value other than -9998 removes this category's saved list; -9998 loads the
                ' list, shows the panel under the combo and records which category it edits.
                If cmbMemberType.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.MemberType)
                    Me.pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.MemberType, cmbMemberType)
                    showSelectCustom(cmbMemberType)
                    cmbString = clscustomarray.MemberType
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as cmbMemberType_SelectedIndexChanged, for the fees category list.
    ''' </summary>
    Private Sub cmbFeesCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeesCategory.SelectedIndexChanged
        Try

            memberId = -1
            uTxtClear(txtMembershipNo, txtName)

            If flagload = 1 Then
                ctrl = cmbFeesCategory
                If cmbFeesCategory.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If

                    contentDelete(clscustomarray.FeesCategory)
                    Me.pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.FeesCategory, cmbFeesCategory)
                    showSelectCustom(cmbFeesCategory)
                    cmbString = clscustomarray.FeesCategory
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as cmbMemberType_SelectedIndexChanged, for the district list.
    ''' </summary>
    Private Sub cmbDistrict_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDistrict.SelectedIndexChanged
        Try

            memberId = -1
            uTxtClear(txtMembershipNo, txtName)

            If flagload = 1 Then
                ctrl = cmbDistrict
                If cmbDistrict.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.District)
                    Me.pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.District, cmbDistrict)
                    showSelectCustom(cmbDistrict)
                    cmbString = clscustomarray.District
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Same steps as cmbMemberType_SelectedIndexChanged, for the area list.
    ''' </summary>
    Private Sub cmbArea_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbArea.SelectedIndexChanged
        Try

            memberId = -1
            uTxtClear(txtMembershipNo, txtName)

            If flagload = 1 Then
                ctrl = cmbArea
                If cmbArea.SelectedValue <> -9998 Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.Area)
                    Me.pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Area, cmbArea)
                    showSelectCustom(cmbArea)
                    cmbString = clscustomarray.Area
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cmbDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDistrict.KeyDown

        If cmbDistrict.SelectedValue = -9998 And e.KeyValue = Keys.Enter Then
            Me.lstCustom.Focus()
        End If

    End Sub
    Private Sub cmbArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbArea.KeyDown
        If cmbArea.SelectedValue = -9998 And e.KeyValue = Keys.Enter Then
            Me.lstCustom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Passes the key to the shared Enter-to-next-control handling.
    ''' </summary>
    Private Sub frmAddressList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDownMemberReport(e, Me)
    End Sub

    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            selectMember()
            ' A value of -1 means the picker returned no member, so the current choice stays.
            If gSelectReturnId <> -1 Then
                loadMember(gSelectReturnId)
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

End Class
