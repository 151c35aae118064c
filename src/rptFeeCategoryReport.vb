' Builds and shows a local report of members whose DOR and ReleavingReasonId are both null, with
' optional filters by member type and fees category. Each filter combo takes either one value,
' which becomes a SQL parameter, or the -9998 entry, which opens a checked-list pop-up. The ticks
' from that pop-up are stored as "Name IN(ids)" rows in dsCustom and appended to the WHERE clause
' when the report is built. The flagload and chkLod fields gate the change handlers, so
' programmatic refills and resets neither clear stored lists nor cascade through the select-all
' box. Load runs init before setting flagload to 1, and a report can only be viewed once the
' pop-up is closed.
Imports System.Data.SqlClient

Public Class rptFeeCategoryReport
    ''' <summary>
    ''' Set on load to the Rdlc folder under the startup path, with a trailing separator, so the
    ''' rdlc file name can be appended directly.
    ''' </summary>
    Dim reportPath As String                    'Variables to store report path
    ''' <summary>
    ''' While this is 0, the combo change handlers and the pop-up OK button do nothing; Load sets it
    ''' to 1 after init, and initCombo and the Cancel handler drop it to 0 around their own
    ''' assignments.
    ''' </summary>
    Dim flagload As Integer
    ''' <summary>
    ''' Holds one table with columns Name, Condition and Id, one row per combo that has a custom
    ''' multi-selection; Condition is a ready SQL fragment and Id is the comma-joined id list.
    ''' </summary>
    Dim dsCustom As DataSet = New DataSet
    ''' <summary>
    ''' This holds the ids ticked in the pop-up list, from index 0. index counts how many were
    ''' filled.
    ''' </summary>
    Dim strarray(50) As Integer
    ''' <summary>
    ''' Set by customOKk and read by customAdd as the number of leading strarray entries to join, so
    ''' customAdd is only meaningful right after customOKk.
    ''' </summary>
    Dim index As Integer
    ''' <summary>
    ''' Filled by splitting a stored Id string on commas; listCheck uses it to re-tick the matching
    ''' rows when the pop-up is reopened.
    ''' </summary>
    Dim arrayId As Array
    ''' <summary>
    ''' Records which filter the open pop-up is editing, as the clscustomarray name, so OK and
    ''' Cancel know which dsCustom row to replace or look for.
    ''' </summary>
    Dim cmbString As String
    Dim clscustomarray As clsCustomArray = New clsCustomArray
    ''' <summary>
    ''' While this is 1, the select-all handler ignores changes, so code can untick the box without
    ''' unticking every item in the list.
    ''' </summary>
    Dim chkLod As Integer
    ''' <summary>
    ''' The combo that last fired a handled selection change; OK and Cancel reset and refocus it.
    ''' </summary>
    Dim ctrl As ComboBox

#Region "User Defined Functions and procedure"
    ''' <summary>
    ''' Order matters: customok must create the dsCustom table before refreshForm clears its rows.
    ''' Everything here runs while flagload is still 0, so the combo handlers stay quiet.
    ''' </summary>
    Private Sub init()
        Call mdlForm.showTitleIcon(Me)   'Set the Icon on the Form Title bar
        Call customok()
        Call listLoad()
        Call initCombo("")
        Call refreshForm()
    End Sub
    ''' <summary>
    ''' Resets both combos to -9999 and removes every stored custom list. When called from the
    ''' Refresh button, flagload is 1, so the combo handlers also run and hide the pop-up.
    ''' </summary>
    Private Sub refreshForm()
        cmbFeesCategory.Focus()
        cmbMemberType.SelectedValue = -9999L
        cmbFeesCategory.SelectedValue = -9999L
        dsCustom.Tables(0).Rows.Clear()
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        chkCustomSelectAll.Checked = False
        rvFeeCategory.Clear()
    End Sub
    Public Sub initCombo(Optional ByVal wMsg As String = "")
        Dim prevID As Long
        ' flagload is 0 during the refills, so the selection handlers keep a stored custom list.
        Dim savedFlag As Integer = flagload
        flagload = 0
        If wMsg = "<MEMBERTYPE>" Or wMsg = "" Then
            ' Each block refills only when asked by its tag, or refills both on an empty message,
            ' and then tries to restore the previous selection.
            prevID = cmbMemberType.SelectedValue
            Call ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", cmbMemberType, conMember, True, True, False, False, "''", "Asc")
            cmbMemberType.SelectedValue = prevID
            ' If the previous id is no longer in the refilled list, SelectedValue reads as
            ' Nothing, so the combo falls back to -9999.
            If cmbMemberType.SelectedValue = Nothing Then cmbMemberType.SelectedValue = -9999L
        End If
        If wMsg = "<FEESCATEGORY>" Or wMsg = "" Then
            prevID = cmbFeesCategory.SelectedValue
            Call ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", cmbFeesCategory, conMember, True, True, False, False, "''", "Asc")
            cmbFeesCategory.SelectedValue = prevID
            If cmbFeesCategory.SelectedValue = Nothing Then cmbFeesCategory.SelectedValue = -9999L
        End If

        flagload = savedFlag
    End Sub
    ''' <summary>
    ''' Builds the query, fills a DataSet and binds it to the report viewer. The single-value
    ''' filters are passed as parameters, while custom lists are concatenated as stored Condition
    ''' fragments built from integer ids.
    ''' </summary>
    Private Sub viewReport()
        Dim stSql As String
        Dim rptDataSource As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
        Dim dsFeesCategory As DataSet = New DataSet
        Dim daFeesCategory As SqlDataAdapter = New SqlDataAdapter
        Dim cmdFeesCategory As SqlCommand = New SqlCommand
        Dim stCondition As String
        Dim strPhone As String
        Dim prmList As New List(Of SqlParameter)
        stCondition = ""
        ' Neither -9999 nor -9998 adds a single-value filter; a -9998 selection is instead covered
        ' by its dsCustom row.
        If cmbMemberType.SelectedValue <> -9999L And cmbMemberType.SelectedValue <> -9998L Then
            stCondition = stCondition & " AND Member.MemberTypeId=@MemberTypeId"
            prmList.Add(New SqlParameter("@MemberTypeId", cmbMemberType.SelectedValue))
        End If
        If cmbFeesCategory.SelectedValue <> -9999L And cmbFeesCategory.SelectedValue <> -9998L Then
            stCondition = stCondition & " AND Member.FeesCategoryId=@FeesCategoryId"
            prmList.Add(New SqlParameter("@FeesCategoryId", cmbFeesCategory.SelectedValue))
        End If
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                ' Column 1 is Condition. For example, a stored fragment "X IN(4,7) " becomes " AND
                ' Member.X IN(4,7) ".
                stCondition = stCondition & " AND Member." & dsCustom.Tables(0).Rows(i)(1)
            Next
        End If
        stSql = "SELECT MemberId,MemberName,MembershipNo,FeesCategory,MemberType FROM Member " & _
                " LEFT OUTER JOIN FeesCategoryMaster ON FeesCategoryMaster.FeesCategoryId =Member.FeesCategoryId " & _
                " LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId " & _
                " WHERE (DOR IS  NULL AND ReleavingReasonId IS  NULL)" & stCondition & " ORDER BY MemberName"
        cmdFeesCategory = New SqlCommand(stSql, conMember)
        cmdFeesCategory.Parameters.AddRange(prmList.ToArray())
        daFeesCategory = New SqlDataAdapter(cmdFeesCategory)
        daFeesCategory.Fill(dsFeesCategory)
        If dsFeesCategory.Tables(0).Rows.Count > 0 Then
            ' The data source name must match the dataset name inside the rdlc, otherwise the
            ' report finds no data.
            rptDataSource.Name = "dsFeesCategory" 'Name of the DataSet we set in .rdlc
            rptDataSource.Value = dsFeesCategory.Tables(0)
            rvFeeCategory.LocalReport.DataSources.Clear()
            rvFeeCategory.LocalReport.ReportPath = reportPath & "rdlcFeesCategory.rdlc" 'Path of the rdlc file
            rvFeeCategory.LocalReport.DataSources.Add(rptDataSource)

            ' An empty phone gives an empty strPhone parameter rather than a bare "Ph No : "
            ' label.
            If gPhone = String.Empty Then
                strPhone = String.Empty
            Else
                strPhone = "Ph No : " & gPhone
            End If

            Dim prmCompany As New Microsoft.Reporting.WinForms.ReportParameter("strCompany", gCompanyName)
            Dim prmAddress As New Microsoft.Reporting.WinForms.ReportParameter("strAddress", gAddress1)
            Dim prmPhone As New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strPhone)

            ' The three names must match parameters declared in the rdlc; SetParameters runs after
            ' the path and data source are set.
            rvFeeCategory.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {prmCompany, prmAddress, prmPhone})
            rvFeeCategory.RefreshReport()
        Else
            uMsgE("No Data for Specified Condition")
        End If
    End Sub
    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        ' The combo's coordinates are relative to GroupBox1, so the group box offset is added to
        ' place the panel just below the combo on the form.
        pnlCustom.Location = New System.Drawing.Point(cbo.Left + GroupBox1.Left, cbo.Top + cbo.Height + GroupBox1.Top)
        pnlCustom.BringToFront()

    End Sub
    ''' <summary>
    ''' Sets up the pop-up list: column 1 holds the id at zero width so it stays hidden, and column
    ''' 2 shows the name.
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
    ''' Copies the ids of the ticked rows into strarray from index 0 and counts them in index. For
    ''' example, with rows 1 and 3 ticked and ids 4 and 7, strarray starts 4, 7 and index becomes 2.
    ''' </summary>
    Private Sub customOKk()
        ' Grows the array when the list has more rows than slots; otherwise, ticking every row
        ' could index past the end.
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i As Integer = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(i).Checked = True Then
                ' The id text is converted implicitly to Integer on assignment.
                strarray(index) = lstCustom.Items(i).SubItems(1).Text
                index = index + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Despite its name, this only creates the dsCustom table schema, and init calls it exactly
    ''' once before anything reads Tables(0).
    ''' </summary>
    Private Sub customok()
        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub
    ''' <summary>
    ''' Deleted rows are only marked in the loop and leave the table at AcceptChanges, so the loop
    ''' indices stay valid while it runs.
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
    ''' Joins the first index ids into a comma list and appends a row with Name, the IN fragment,
    ''' and the raw list. For example, ids 4 and 7 give Id "4,7" and Condition "Name IN(4,7) ".
    ''' Callers only reach this when index is above 0.
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)
        ' Commits any pending deletes before counting rows, so id is the position of the row added
        ' next.
        dsCustom.AcceptChanges()
        Dim Wcondition As String
        Dim idarray As String
        For i As Integer = 0 To index - 1
            If i = 0 Then
                idarray = value(i)
            Else
                idarray = idarray & "," & value(i)
            End If
        Next
        Wcondition = Name & " IN(" & idarray & ") "
        Dim id As Integer = dsCustom.Tables(0).Rows.Count
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(id).Item("Name") = Name
        dsCustom.Tables(0).Rows(id).Item("Condition") = Wcondition
        dsCustom.Tables(0).Rows(id).Item("Id") = idarray
    End Sub
    ''' <summary>
    ''' Rebuilds the pop-up from the combo's items, skipping the first two entries, and re-ticks any
    ''' ids already stored for Name. Each item's first and second fields become the hidden id and
    ''' the shown name.
    ''' </summary>
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        lstCustom.Items.Clear()
        For i As Integer = 2 To cbo.Items.Count - 1
            Dim lstItem As New ListViewItem()
            lstItem.SubItems.Add(cbo.Items(i)(0))
            lstItem.SubItems.Add(cbo.Items(i)(1))
            lstCustom.Items.Add(lstItem)
        Next
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                ' If more than one row matched, the last one would win; contentDelete before each
                ' customAdd keeps it to one row per name.
                arrayId = Split(dsCustom.Tables(0).Rows(i).Item("Id"), ",")
            End If
        Next
        If Not IsNothing(arrayId) Then
            For i As Integer = 0 To arrayId.Length - 1
                For j As Integer = 0 To lstCustom.Items.Count - 1
                    ' Ids are compared as text against the hidden id column.
                    If arrayId(i) = lstCustom.Items(j).SubItems(1).Text Then
                        lstCustom.Items(j).Checked = True
                    End If
                Next
            Next
        End If
    End Sub
#End Region

#Region "Validation functions"
    ''' <summary>
    ''' Blocks viewing while the pop-up is open, because its ticks are not in dsCustom until OK is
    ''' pressed.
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
#End Region

#Region "Control events"
    Private Sub rptFeeCategoryReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            Call init()
            ' Set after init, which does not read the path; viewReport uses it later.
            reportPath = Application.StartupPath & "\\Rdlc\\"
            ' From here on, combo changes by the user open or clear the custom filters.
            flagload = 1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If isViewable() Then
                ' Clears the previous report first, so a query with no rows leaves an empty viewer
                ' instead of stale output.
                rvFeeCategory.Clear()
                Call viewReport()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Call refreshForm()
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
    Private Sub cmbFeeCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFeesCategory.SelectedIndexChanged
        Try
            ' Any selection other than -9998 drops a stored fees-category list; -9998 opens the
            ' pop-up pre-ticked with the stored list.
            If flagload = 1 Then
                ctrl = cmbFeesCategory
                If cmbFeesCategory.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.FeesCategory)
                    rvFeeCategory.Clear()
                    pnlCustom.Visible = False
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
    Private Sub cmbMemberType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMemberType.SelectedIndexChanged
        Try
            ' Same pattern as the fees-category handler, keyed on the member-type name.
            If flagload = 1 Then
                ctrl = cmbMemberType
                If cmbMemberType.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.MemberType)
                    rvFeeCategory.Clear()
                    pnlCustom.Visible = False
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
    Private Sub rptFeeCategoryReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call nextControlOnKeyDown(e, Me)
    End Sub
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            ' Skipped while chkLod is 1, so resetting the box from code does not untick every
            ' item.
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
    Private Sub btnCustomOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomOK.Click
        Try
            If flagload = 1 Then
                ' Collects the ticks, then replaces this filter's stored row. With no ticks, the
                ' combo goes back to -9999 and its change handler removes the stored row.
                Call customOKk()
                If index > 0 Then
                    If cmbString = clscustomarray.MemberType Then
                        contentDelete(clscustomarray.MemberType)
                        customAdd(clscustomarray.MemberType, strarray)
                    ElseIf cmbString = clscustomarray.FeesCategory Then
                        contentDelete(clscustomarray.FeesCategory)
                        customAdd(clscustomarray.FeesCategory, strarray)
                    End If
                Else
                    ctrl.SelectedValue = -9999L
                End If
                ' Every row ticked means no narrowing, so the combo goes back to -9999 and the
                ' stored list is dropped by its change handler.
                If chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = -9999L
                    chkCustomSelectAll.Checked = False
                End If
                rvFeeCategory.Clear()
                pnlCustom.Visible = False
            End If
            ' Runs even when flagload is 0, so ctrl must already have been set by a combo handler.
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        ' This local index hides the field of the same name, so customAdd's count is not affected
        ' here.
        Dim index As Integer
        Dim find As Integer
        ' Nothing is stored on cancel. If this filter had no earlier list, the combo is reset with
        ' both flags raised so that neither change handler reacts.
        pnlCustom.Visible = False
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item(0) = cmbString Then
                find = 1
            End If
        Next
        If find = 0 Then
            chkLod = 1
            flagload = 0
            chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L
            chkLod = 0
            flagload = 1
            For i As Integer = 0 To lstCustom.Items.Count - 1
                If lstCustom.Items(i).Checked = True Then
                    Exit For
                End If
                index = i
            Next
            If index = lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = -9999L
            End If
            ctrl.Focus()
        End If
        ' The select-all box is always cleared on cancel without touching the item ticks.
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()

    End Sub
    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so the changing item is judged by
    ''' e.NewValue and the others by their current Checked value.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            For i As Integer = 0 To lstCustom.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = CheckState.Unchecked Then
                        ' One unticked item clears select-all; chkLod keeps that from unticking
                        ' the rest.
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Return
                    End If
                Else
                    If lstCustom.Items(i).Checked = False Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Return
                    End If
                End If
            Next
            ' Reached only when every item would end up ticked.
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub cmbFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFeesCategory.KeyDown
        ' Enter on the -9998 entry moves focus into the pop-up list so the user can tick items
        ' from the keyboard.
        If cmbFeesCategory.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            lstCustom.Focus()
        End If
    End Sub
    Private Sub cmbMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMemberType.KeyDown
        ' Same as the fees-category key handler, for the member-type combo.
        If cmbMemberType.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            lstCustom.Focus()
        End If
    End Sub
#End Region

End Class
