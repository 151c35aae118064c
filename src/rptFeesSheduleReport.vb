' Builds a fees schedule report from two filter combos, fees category and installment. Each combo
' lists All (-9999) and (Custom...) (-9998) ahead of the database rows. Picking Custom opens a
' checked-list panel, and OK stores the ticked ids in dsCustom as an "IN(...)" condition keyed by
' a column name. viewReport merges the combo choices and every stored condition into one WHERE
' clause, numbers the rows by installment group and hands them with header parameters to an RDLC
' local report. The flagload and chkLod flags stop selection and check handlers from acting when
' code, rather than the user, changes a combo or the select-all box.
Imports Microsoft.Reporting.WinForms
Public Class rptFeesSheduleReport
    Implements IObserver
    '=====================================================================
    'Regarding Custom Selection
    Dim dsCustom As New DataSet
    Dim reportPath As String
    ''' <summary>
    ''' 0 until Load finishes and while combos are refilled or reset by Cancel; the combo selection
    ''' handlers and the OK button act only when it is 1.
    ''' </summary>
    Private flagload As Integer
    'Defines
    Dim strarray(50) As Integer
    Dim index As Integer
    ''' <summary>
    ''' Ids split from a stored Id string, used by listCheck to re-tick list items.
    ''' </summary>
    Dim arrayId As Array
    ''' <summary>
    ''' Name of the column whose custom panel is open, set when Custom is picked; OK and Cancel use
    ''' it to find the matching dsCustom row.
    ''' </summary>
    Dim cmbString As String
    Dim clscustomarray As New clsCustomArray
    ''' <summary>
    ''' 1 while code sets the select-all box, so its CheckedChanged handler does not tick or untick
    ''' every list item.
    ''' </summary>
    Dim chkLod As Integer
    ''' <summary>
    ''' The combo that last changed selection while flagload was 1; OK and Cancel reset and focus
    ''' this combo.
    ''' </summary>
    Dim ctrl As ComboBox
    '=====================================================================
    'Main form
    Private Sub init()
        showTitleIcon(Me)
        '============================================================
        'Custom
        customok()
        listLoad()
        '=============================================================
        initCombo()
        refreshForm()
    End Sub
    ''' <summary>
    ''' Puts both combos back on All, drops every stored custom condition and clears the viewer, so
    ''' the next view runs unfiltered.
    ''' </summary>
    Private Sub refreshForm()
        Me.cmbFeesCategory.Focus()
        Me.cboInstallment.SelectedValue = -9999L
        Me.cmbFeesCategory.SelectedValue = -9999L
        '============================================================
        'custom
        dsCustom.Tables(0).Rows.Clear()
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        Me.chkCustomSelectAll.Checked = False
        '============================================================
        Me.rvFeeSchedule.Clear()
    End Sub

#Region "Combobox"
    ''' <summary>
    ''' wMsg picks what to refill: "&lt;FEESCATEGORY&gt;" or "&lt;Installment&gt;" refills one
    ''' combo, an empty string refills both, and any other text refills neither. Each refill
    ''' restores the previous selection and falls back to All when the new list no longer holds that
    ''' id.
    ''' </summary>
    Public Sub initCombo(Optional ByVal wMsg As String = "")
        Dim cmbItemID As Int64
        ' flagload is 0 during the refills, so the selection handlers keep a stored custom list.
        Dim savedFlag As Integer = flagload
        flagload = 0
        If wMsg = "<FEESCATEGORY>" Or wMsg = "" Then
            ' Read before the data source is replaced, because the new binding resets the
            ' selection.
            cmbItemID = Me.cmbFeesCategory.SelectedValue
            ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", _
                                 Me.cmbFeesCategory, conMember, True, True, False, False, "''", "Asc")
            Me.cmbFeesCategory.SelectedValue = cmbItemID
            If Me.cmbFeesCategory.SelectedValue = Nothing Then
                Me.cmbFeesCategory.SelectedValue = -9999L
            End If
        End If

        If wMsg = "<Installment>" Or wMsg = "" Then
            cmbItemID = Me.cboInstallment.SelectedValue
            ucbofillinstallment("InstallmentId", "InstallmentName", "Installment", _
                                 Me.cboInstallment, conMember, True, True, False, False, "SlNo")
            Me.cboInstallment.SelectedValue = cmbItemID
            If Me.cboInstallment.SelectedValue = Nothing Then
                Me.cboInstallment.SelectedValue = -9999L
            End If
        End If
        flagload = savedFlag
    End Sub
    ''' <summary>
    ''' Builds the combo list with one query. Optional special rows come from Alls through UNION
    ''' ALL, each with a negative Id equal to its SortOrder, while data rows get SortOrder -1. The
    ''' outer ORDER BY SortOrder puts All (-9999) first, then (Custom...) (-9998), then the data
    ''' rows. The installment combo is filled with All and Custom, so those two rows sit at indexes
    ''' 0 and 1, and listCheck relies on this by starting at index 2.
    ''' </summary>
    Private Sub ucbofillinstallment(ByVal strBoundColumn As String, ByVal strlistField As String, _
                           ByVal strTable As String, _
                           ByVal cbo As System.Windows.Forms.ComboBox, _
                           ByVal conStr As SqlClient.SqlConnection, _
                           Optional ByVal isAddAll As Boolean = False, _
                           Optional ByVal isAddCustom As Boolean = False, _
                           Optional ByVal isAddBlank As Boolean = False, _
                           Optional ByVal isAddNonBlank As Boolean = False, _
                           Optional ByVal SortOrderField As String = "''", _
                           Optional ByVal SortType As String = "Asc")

        Dim strSQL As String
        strSQL = "SELECT " & strCSV(strBoundColumn, strlistField) & " ,-1 AS SortOrder " & _
                             " ," & SortOrderField & " as dataSortOrderField" & _
                             " FROM " & strTable
        If isAddAll Then
            strSQL = "SELECT -9999 AS Id, Description AS DDD, -9999 AS SortOrder" & _
                     " ,'-9999' as dataSortOrderField" & _
                     " FROM Alls" & _
                     " UNION ALL " & strSQL
        End If
        If isAddCustom Then
            strSQL = "SELECT -9998 AS Id,'(Custom...)' AS DDD, -9998 AS SortOrder" & _
                     ",-9998 as dataSortOrderField" & _
                     " FROM Alls" & _
                     " UNION ALL " & strSQL
        End If
        If isAddBlank Then
            strSQL = "SELECT -9997 AS Id,'(Blanks)' AS DDD, -9997 AS SortOrder" & _
                     ",'-9997' as dataSortOrderField" & _
                     " FROM Alls" & _
                     " UNION ALL " & strSQL
        End If
        If isAddNonBlank Then
            strSQL = "SELECT -9996 AS Id,'(NonBlanks)' AS DDD, -9996 AS SortOrder" & _
                     ",'-9996' as dataSortOrderField" & _
                     " FROM Alls" & _
                     " UNION ALL " & strSQL
        End If
        strSQL = "SELECT Id,DDD,SortOrder,dataSortOrderField" & _
                   " FROM (" & strSQL & ") as Qry" & _
                   " ORDER BY SortOrder"
        ' With the default "''" sort field, data rows are ordered by column 2, the display text;
        ' otherwise by the given field, for example SlNo for installments.
        If SortOrderField = "''" Then
            strSQL = strSQL & ",2 " & SortType
        Else
            strSQL = strSQL & ",dataSortOrderField " & SortType
        End If
        Dim cmd As New SqlClient.SqlCommand(strSQL, conStr)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        Dim ds As New DataSet
        ' Keys as Long: the special rows are selected with Long values (-9999L), and Mono's
        ' SelectedValue finds an item only when the value has the item's own type.
        ds.Tables.Add("Table").Columns.Add("Id", GetType(Long))
        ' Fill accepts changes by default, so the filled rows count as original rows and all
        ' appear in the OriginalRows view below.
        da.Fill(ds)
        Dim dv As DataView
        ' Sorts again on the client: by SortOrder then display text, or by dataSortOrderField
        ' alone when a sort field was given.
        If SortOrderField = "''" Then
            dv = New DataView(ds.Tables(0), "", "SortOrder,DDD", DataViewRowState.OriginalRows)
        Else
            dv = New DataView(ds.Tables(0), "", "dataSortOrderField", DataViewRowState.OriginalRows)
        End If
        cbo.DisplayMember = "DDD"
        cbo.ValueMember = "ID"
        ' A copy of the sorted view becomes the data source, so the item order matches the view's
        ' sort.
        cbo.DataSource = dv.ToTable.Copy
    End Sub
#End Region

#Region "Custom Selection"
    ''' <summary>
    ''' Places the panel just below the combo. The combo's coordinates are relative to GroupBox1, so
    ''' the group box offset is added: a combo at Left 10, Top 20, Height 21 inside a box at (5, 40)
    ''' puts the panel at (15, 81).
    ''' </summary>
    Private Sub showSelectCustom(cbo As ComboBox)
        Me.pnlCustom.Visible = True
        Me.pnlCustom.Location = New Point(cbo.Left + Me.GroupBox1.Left, cbo.Top + cbo.Height + Me.GroupBox1.Top)
        pnlCustom.BringToFront()
    End Sub
    ''' <summary>
    ''' Three columns: the checkbox column, a zero-width Id column and Name. Item SubItems(1) holds
    ''' the id and SubItems(2) the name, as listCheck fills them.
    ''' </summary>
    Private Sub listLoad()
        Me.lstCustom.Columns.Clear()
        Me.lstCustom.CheckBoxes = True
        Me.lstCustom.Columns.Add("Select", 18)
        Me.lstCustom.Columns.Add("Id", 0)
        Me.lstCustom.Columns.Add("Name", 180)
        Me.lstCustom.GridLines = False
        Me.lstCustom.MultiSelect = False
        Me.lstCustom.FullRowSelect = True
        Me.lstCustom.View = View.Details
        Me.lstCustom.HeaderStyle = ColumnHeaderStyle.None
    End Sub
    ''' <summary>
    ''' Copies the ids of ticked items, in list order, into strarray(0 .. index-1) and leaves the
    ''' unused slots at zero.
    ''' </summary>
    Private Sub customOKk()
        ' strarray grows to hold one id per list item, so every ticked item fits.
        If Me.lstCustom.Items.Count > strarray.Length Then ReDim strarray(Me.lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i = 0 To Me.lstCustom.Items.Count - 1
            If Me.lstCustom.Items(i).Checked = True Then
                strarray(index) = CInt(Me.lstCustom.Items(i).SubItems(1).Text)
                index = index + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Creates the single table, Tables(0), that every other custom-selection method and viewReport
    ''' read.
    ''' </summary>
    Private Sub customok()
        Me.dsCustom.Clear()
        Me.dsCustom.Tables.Add()
        Me.dsCustom.Tables(0).Columns.Add("Name")
        Me.dsCustom.Tables(0).Columns.Add("Condition")
        Me.dsCustom.Tables(0).Columns.Add("Id")
    End Sub
    ''' <summary>
    ''' Delete only marks rows, so Rows.Count and the indexes stay fixed during the loop;
    ''' AcceptChanges then removes the marked rows.
    ''' </summary>
    Private Sub contentDelete(Name As String)
        For i = 0 To Me.dsCustom.Tables(0).Rows.Count - 1
            If Me.dsCustom.Tables(0).Rows(i)("Name") = Name Then
                Me.dsCustom.Tables(0).Rows(i).Delete()
            End If
        Next
        Me.dsCustom.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Joins the first index values, ignoring value's length, into a comma list. With index 2 and
    ''' value {3, 7}, Id becomes "3,7" and Condition becomes Name &amp; " IN(3,7) ", which
    ''' viewReport later prefixes with "FeesSchedule.".
    ''' </summary>
    Private Sub customAdd(Name As String, value() As Integer)
        Dim ix As Integer
        Dim str As String
        Dim condition As String
        ' Clears pending deletions first, so Rows.Count below is the index of the row being added.
        Me.dsCustom.AcceptChanges()
        For i = 0 To index - 1
            If i = 0 Then
                str = value(i)
            Else
                str = str & "," & value(i)
            End If
        Next
        condition = Name & " IN(" & str & ") "
        ix = Me.dsCustom.Tables(0).Rows.Count
        Me.dsCustom.Tables(0).Rows.Add()
        Me.dsCustom.Tables(0).Rows(ix)("Name") = Name
        Me.dsCustom.Tables(0).Rows(ix)("Condition") = condition
        Me.dsCustom.Tables(0).Rows(ix)("Id") = str
    End Sub
    ''' <summary>
    ''' Rebuilds the panel list from the combo's bound rows, skipping the All and Custom rows at
    ''' indexes 0 and 1 and taking each row's Id (column 0) and text (column 1). It then re-ticks
    ''' items whose id is in the stored Id string for Name: a stored "3,7" ticks the items with ids
    ''' 3 and 7. Each tick raises lstCustom_ItemCheck, which keeps the select-all box in step.
    ''' </summary>
    Private Sub listCheck(Name As String, cbo As ComboBox)
        ' Zeroes the previous ids so another column's ids cannot re-tick items when Name has no
        ' stored row.
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        Me.lstCustom.Items.Clear()
        For i = 2 To cbo.Items.Count - 1
            Dim itm As New ListViewItem
            itm.SubItems.Add(cbo.Items(i)(0))
            itm.SubItems.Add(cbo.Items(i)(1))
            Me.lstCustom.Items.Add(itm)
        Next

        'This piece of code is to check the listbox already entered values(ie if it has any once it is changed)
        For i = 0 To Me.dsCustom.Tables(0).Rows.Count - 1
            If Me.dsCustom.Tables(0).Rows(i)("Name") = Name Then
                arrayId = Split(CType(Me.dsCustom.Tables(0).Rows(i)("Id"), String), ",")
            End If
        Next
        If Not IsNothing(arrayId) Then
            For j = 0 To arrayId.Length - 1
                For i = 0 To Me.lstCustom.Items.Count - 1
                    If arrayId(j) = Me.lstCustom.Items(i).SubItems(1).Text Then
                        Me.lstCustom.Items(i).Checked = True
                    End If
                Next

            Next
        End If
    End Sub
#End Region
    Private Sub viewReport()
        '==================================================================
        'Local Declaration
        Dim rptDSGeneral As New ReportDataSource
        Dim ds As New DataSet
        Dim da As New SqlClient.SqlDataAdapter
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As String
        ' Starts from "1=1" so each filter can be added with a leading AND whether or not another
        ' filter came before it.
        Dim cndCriteria As String = " 1=1"
        rptDSGeneral.Name = "dsFeesScheduleReport"
        Dim strcriteriaFeesCategory As String = ""
        Dim strcriteriaInstallment As String = ""

        '=================================================================
        If Me.cmbFeesCategory.SelectedValue = -9999L Then
            strcriteriaFeesCategory = "Fees Category : All"
        End If
        If Me.cboInstallment.SelectedValue = -9999L Then
            strcriteriaInstallment = "Installment : All"
        End If
        ' All and Custom add no direct filter; a Custom choice filters only through its stored
        ' dsCustom condition below, and its header text stays empty.
        If Me.cmbFeesCategory.SelectedValue <> -9999L _
        And Me.cmbFeesCategory.SelectedValue <> -9998L Then
            cndCriteria = cndCriteria & " AND FeesSchedule.FeesCategoryId=" & mdlGeneral.strSQL(Me.cmbFeesCategory.SelectedValue)
            strcriteriaFeesCategory = "Fees Category : " & Me.cmbFeesCategory.Text
        End If
        If Me.cboInstallment.SelectedValue <> -9999L _
        And Me.cboInstallment.SelectedValue <> -9998L Then
            cndCriteria = cndCriteria & " AND FeesSchedule.InstallmentId=" & mdlGeneral.strSQL(Me.cboInstallment.SelectedValue)
            strcriteriaInstallment = "Installment : " & Me.cboInstallment.Text
        End If
        If Me.dsCustom.Tables(0).Rows.Count > 0 Then
            For i = 0 To Me.dsCustom.Tables(0).Rows.Count - 1
                ' Column 1 is Condition, for example " AND FeesSchedule." & Name & " IN(3,7) ".
                cndCriteria = cndCriteria & " AND FeesSchedule." & Me.dsCustom.Tables(0).Rows(i)(1)
            Next
        End If
        ' SLNo is selected as 0 and numbered below. The ORDER BY keeps the rows of each
        ' installment together, which the numbering depends on.
        strSQL = "SELECT ScheduleId,'SLNo'=0,Amount,FeesCategory,InstallmentName,FeesName,FeesSchedule.InstallmentId,Installment.SlNo " & _
                 " FROM FeesSchedule  " & _
                 " LEFT OUTER JOIN FeesCategoryMaster ON FeesCategoryMaster.FeesCategoryId=FeesSchedule.FeesCategoryId " & _
                 " LEFT OUTER JOIN Installment ON Installment.InstallmentId =FeesSchedule.InstallmentId  " & _
                 " LEFT OUTER JOIN Fees ON Fees.FeesId =FeesSchedule.FeesId " & _
                 " WHERE " & cndCriteria & " ORDER BY Installment.SlNo,InstallmentName"
        cmd = New SqlClient.SqlCommand(strSQL, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            ' SLNo counts installment groups, adding 1 whenever InstallmentId differs from the row
            ' before. InstallmentIds 4, 4, 9, 9, 2 give SLNo 1, 1, 2, 2, 3.
            Dim LSCount As Integer = 1

            Dim iCount As Integer
            Dim lastId As Object = ds.Tables(0).Rows(0).Item("InstallmentId")
            ds.Tables(0).Rows(0).Item("SLNo") = LSCount
            For iCount = 1 To ds.Tables(0).Rows.Count - 1
                If ds.Tables(0).Rows(iCount).Item("InstallmentId") <> lastId Then
                    lastId = ds.Tables(0).Rows(iCount).Item("InstallmentId")
                    LSCount = LSCount + 1
                Else
                    lastId = ds.Tables(0).Rows(iCount).Item("InstallmentId")
                End If
                ds.Tables(0).Rows(iCount).Item("SLNo") = LSCount
            Next

            rptDSGeneral.Value = ds.Tables(0)

            Me.rvFeeSchedule.LocalReport.DataSources.Clear()
            ' reportPath is set in Load after init, so it is available by the time a button can
            ' run this.
            Me.rvFeeSchedule.LocalReport.ReportPath = Me.reportPath & "rdlcFeesScheduleReport.rdlc"
            Me.rvFeeSchedule.LocalReport.DataSources.Add(rptDSGeneral)
            Dim strPhone As String
            If gPhone = String.Empty Then
                strPhone = String.Empty
            Else
                strPhone = "Ph No : " & gPhone
            End If
            Dim RptCompany As New ReportParameter("strCompany", gCompanyName)
            Dim RptAddress As New ReportParameter("strAddress", gAddress1)
            Dim RptPhone As New ReportParameter("strPhone", strPhone)
            Dim rptFeesCategory As New ReportParameter("strCriteriaFeesCategory", strcriteriaFeesCategory)
            ' The parameter names must match those defined in the RDLC exactly as written,
            ' including "strCriteriaInsatllment".
            Dim rptInstallment As New ReportParameter("strCriteriaInsatllment", strcriteriaInstallment)
            Me.rvFeeSchedule.LocalReport.SetParameters(New ReportParameter() {RptCompany, RptAddress, RptPhone, rptFeesCategory, _
                                                                              rptInstallment})
            Me.rvFeeSchedule.RefreshReport()
        Else
            ' The viewer stays empty here, because btnView_Click cleared it before this ran.
            uMsgE("No Data for Specified Condition")
        End If
    End Sub
    ''' <summary>
    ''' Ticks in the open panel are not saved into dsCustom until OK, so viewing then would ignore
    ''' them.
    ''' </summary>
    Private Function isViewable() As Boolean
        isViewable = True
        'Viewing validation (do not allow to view if the custom selection panel is activated)
        If pnlCustom.Visible Then
            uMsgE("Click OK Or Cancel")
            Me.btnCustomOK.Focus()
            Return False
        End If
        'End of Viewing Validation
    End Function
    Private Sub rptFeesSheduleReport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' init runs while flagload is still 0, so filling and resetting the combos does not
            ' open the panel or delete stored selections.
            init()
            'keep first
            reportPath = Application.StartupPath & "\\" & "Rdlc\\"
            flagload = 1
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Observer callback: only wMsg is used, passed to initCombo to pick which combo to refill.
    ''' </summary>
    Public Sub update(wMsg As String, wParam As String, lParam As String, sendby As String) Implements IObserver.update
        initCombo(wMsg)
    End Sub
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' With chkLod 0 (a user click) ticks or unticks every list item; each change raises
    ''' lstCustom_ItemCheck.
    ''' </summary>
    Private Sub chkCustomSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            If chkLod = 0 Then
                If Me.chkCustomSelectAll.Checked = True Then
                    For i = 0 To Me.lstCustom.Items.Count - 1
                        Me.lstCustom.Items(i).Checked = True
                    Next
                Else
                    For i = 0 To Me.lstCustom.Items.Count - 1
                        Me.lstCustom.Items(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Saves the ticked ids as the stored condition for the open column, replacing any earlier one.
    ''' If nothing is ticked, or select-all is on, the combo goes back to All. With flagload at 1
    ''' that reset raises the combo's selection handler, which deletes the stored row again, so a
    ''' fully ticked list ends as an unfiltered All.
    ''' </summary>
    Private Sub btnCustomOK_Click(sender As Object, e As EventArgs) Handles btnCustomOK.Click
        Try
            If flagload = 1 Then
                Call customOKk()
                If index > 0 Then
                    If cmbString = clscustomarray.Installment Then
                        Call contentDelete(clscustomarray.Installment)
                        Call customAdd(clscustomarray.Installment, strarray)
                    ElseIf cmbString = clscustomarray.FeesCategory Then
                        Call contentDelete(clscustomarray.FeesCategory)
                        Call customAdd(clscustomarray.FeesCategory, strarray)
                    End If
                Else
                    ctrl.SelectedValue = -9999L
                End If
                If Me.chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = -9999L
                    Me.chkCustomSelectAll.Checked = False
                End If
                ' Clears the viewer so a report on screen never reflects an outdated selection.
                Me.rvFeeSchedule.Clear()
                pnlCustom.Visible = False
            End If
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Hiding the panel keeps any stored selection for the open column; the combo stays on Custom
    ''' with its earlier ids.
    ''' </summary>
    Private Sub btnCustomCancel_Click(sender As Object, e As EventArgs) Handles btnCustomCancel.Click
        Dim cancelIndex As Integer
        Dim cancelUnselectOk As Integer
        pnlCustom.Visible = False
        For i = 0 To Me.dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i)(0) = cmbString Then
                cancelUnselectOk = 1
            End If
        Next
        ' No stored selection exists, so the combo goes back to All. flagload is 0 during the
        ' reset so the selection handler does not run, and chkLod is 1 so unticking select-all
        ' leaves the list alone.
        If cancelUnselectOk = 0 Then

            chkLod = 1
            flagload = 0
            Me.chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L
            chkLod = 0
            flagload = 1

            ' cancelIndex records the last index visited before a ticked item; when nothing is
            ' ticked the loop runs to the end, so it equals Count - 1 and the combo is set to All.
            For i = 0 To Me.lstCustom.Items.Count - 1
                If Me.lstCustom.Items(i).Checked = True Then
                    Exit For
                End If
                cancelIndex = i
            Next
            If cancelIndex = Me.lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = -9999L
            End If
            ctrl.Focus()
        End If

        ' chkLod is 1 while select-all is unticked, so the list items keep their ticks.
        chkLod = 1

        Me.chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()
    End Sub
    ''' <summary>
    ''' Keeps select-all in step with the list. ItemCheck fires before the change, so the item being
    ''' changed is judged by e.NewValue (0 is Unchecked) and the others by their current Checked.
    ''' Any unticked item turns select-all off, with chkLod at 1 so the other items are not
    ''' unticked.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            For i = 0 To Me.lstCustom.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = 0 Then
                        chkLod = 1
                        Me.chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                Else
                    If Me.lstCustom.Items(i).Checked = False Then
                        chkLod = 1

                        Me.chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub

                    End If
                End If
            Next
            Me.chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try
    End Sub
    Private Sub cmbFeesCategory_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbFeesCategory.KeyDown
        ' Enter on the Custom row moves focus into the panel list so ids can be ticked by
        ' keyboard.
        If Me.cmbFeesCategory.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            Me.lstCustom.Focus()
        End If
    End Sub
    Private Sub cboInstallment_KeyDown(sender As Object, e As KeyEventArgs) Handles cboInstallment.KeyDown
        ' Same as the fees category combo: Enter on Custom focuses the list.
        If Me.cboInstallment.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            Me.lstCustom.Focus()
        End If
    End Sub
    Private Sub rptFeesSheduleReport_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub
    ''' <summary>
    ''' Acts only for user changes (flagload 1). Any choice other than Custom drops the stored
    ''' custom list for this column, clears the viewer and hides the panel. Custom opens the panel
    ''' with earlier ticks restored and records which column it belongs to.
    ''' </summary>
    Private Sub cmbFeesCategory_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFeesCategory.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cmbFeesCategory
                If Me.cmbFeesCategory.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.FeesCategory)
                    Me.rvFeeSchedule.Clear()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.FeesCategory, Me.cmbFeesCategory)
                    showSelectCustom(Me.cmbFeesCategory)
                    cmbString = clscustomarray.FeesCategory
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the fees category handler, for the installment column.
    ''' </summary>
    Private Sub cboInstallment_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboInstallment.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboInstallment
                If Me.cboInstallment.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    contentDelete(clscustomarray.Installment)
                    Me.rvFeeSchedule.Clear()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Installment, Me.cboInstallment)
                    showSelectCustom(Me.cboInstallment)
                    cmbString = clscustomarray.Installment
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If isViewable() Then
                ' Clears the viewer first so an empty result or an error leaves no earlier report
                ' showing.
                Me.rvFeeSchedule.Clear()
                viewReport()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
