' Lists master records in a grid with a Select checkbox per row, filtered by a group combo
' (currently castes under a religion), and drives new, edit and delete through a modal dialog form
' and shared globals. Mastercase picks the table, field names and combo contents from gMasterForm;
' FillGrid builds the SELECT and fillSearch loads its rows into the Id and Name columns. loadEdit
' counts the ticked rows and copies the last one into gMasterFieldId and gMasterFieldName, and
' EditMsgContent or DelMsgContent then decides whether to go on. Mastercase must have run before
' FillGrid, because FillGrid reads the table and field names it sets.
Imports System.Data.SqlClient
Public Class frmMasterGrpSubgrp
    Implements IObserver
    Private Const cnstformCaption As String = "Master View" 'Global Constant for the Form Caption
    ''' <summary>
    ''' Column indexes into dgvMaster. initGrid inserts the checkbox at index 1, between the Id and
    ''' Name header columns, so these values must keep that order.
    ''' </summary>
    Private Const cxId As Byte = 0
    Private Const cxCheck As Byte = 1
    Private Const cxName As Byte = 2
    Private editMode As Boolean
    Private MasterName As String 'MasterName
    Private MasterFormName As Form 'Master Form
    Private MasterTableName As String 'Master Table Name
    Private MasterGrpTableName As String 'Master Group Table Name
    Private MasterGrpFieldId As String
    Private MasterFieldId As String
    Private MasterFieldName As String
    ''' <summary>
    ''' When zero, fillSearch clears the grid selection after loading; GridSearch sets it to 0
    ''' before each search.
    ''' </summary>
    Public g As Integer
    ''' <summary>
    ''' Count of ticked rows whose id is above 100, so not reserved. loadEdit sets it and
    ''' DelMsgContent reads it.
    ''' </summary>
    Private rowCnt As Long
    ''' <summary>
    ''' Total number of ticked rows, recounted by loadEdit and reset to 0 by refreshForm.
    ''' </summary>
    Private gridSelRowsCnt As Long
    ''' <summary>
    ''' A cell click sets this just before it changes chkSelectAll. The CheckedChanged handler then
    ''' skips clearing every tick when only one row was unticked, and resets the flag.
    ''' </summary>
    Private checkstate As Boolean = False
    Private searchPattern As String
    Private Sub init()
        initform()
        refreshForm()
    End Sub
    Private Sub initform()
        'Show Title Bar Icon
        mdlForm.showTitleIcon(Me)
        'initialize grid appearence
        initGrid()
    End Sub
    Private Sub initGrid()
        ' Cleared before rebuilding because Mastercase calls this on every reload, and columns
        ' would otherwise pile up.
        dgvMaster.Columns.Clear()
        'Give Names for Column Header Text
        mdlDataGridView.uDgdfillHeader(dgvMaster, New String() {"Id", MasterName})
        Dim chk As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        ' Inserting at index 1 pushes the Name column to index 2, which is what cxName expects.
        dgvMaster.Columns.Insert(1, chk)
        chk.HeaderText = "Select "
        'Set AutoSize for Column Width
        mdlDataGridView.uDgdSetColumnWidthAuto(dgvMaster, New Double() {0, 0.8, 3})
        'align grid columns
        mdlDataGridView.udgdColumnAlign(dgvMaster, DataGridViewContentAlignment.MiddleCenter, New Integer() {cxId, cxCheck}) 'Id and Select
        mdlDataGridView.udgdColumnAlign(dgvMaster, DataGridViewContentAlignment.MiddleLeft, New Integer() {cxName}) 'Name
        mdlDataGridView.udgdColumnNotSortable(dgvMaster, New Integer() {cxCheck, cxName})
        'Set Column To Read Only except checkbox
        Dim col As DataGridViewColumn
        ' Only the checkbox column stays editable, so ticking is the sole edit a user can make in
        ' the grid.
        For Each col In dgvMaster.Columns
            If (col.Index <> cxCheck) Then
                col.ReadOnly = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets the search box, the Select All box and both counters; it does not reload the grid.
    ''' </summary>
    Private Sub refreshForm()
        'Clear Textboxes
        mdlTextbox.uTxtClear(txtSearch)
        'Unckeck Select All
        chkSelectAll.Checked = False
        rowCnt = 0
        gridSelRowsCnt = 0
    End Sub
    ''' <summary>
    ''' Reconfigures through Mastercase, reloads, then selects and scrolls to the row whose Id
    ''' equals masterId. For example, masterId 105 found at row 3 selects row 3 and makes it the
    ''' first displayed row.
    ''' </summary>
    Public Sub FillgridAfterCheck(Optional ByVal strTableName As String = "", Optional ByVal strWhere As String = "1=1", Optional ByVal strOrder As String = "1", Optional ByVal masterId As Long = -1)
        Dim c, r As Integer
        Mastercase()
        FillGrid(strTableName, strWhere, strOrder)
        If masterId <> -1 Then
            dgvMaster.Rows(0).Selected = False
            For c = 0 To dgvMaster.Rows.Count - 1
                If dgvMaster.Item(0, c).Value = masterId Then
                    dgvMaster.Rows(c).Selected = True
                End If
            Next
        End If
        ' r becomes 1 if any row is selected, and only then does the grid scroll to the first
        ' selected row.
        For c = 0 To dgvMaster.Rows.Count - 1
            If dgvMaster.Rows(c).Selected = True Then r = 1
        Next
        If r = 1 Then
            If dgvMaster.SelectedRows(0).Index >= 0 Then
                dgvMaster.FirstDisplayedScrollingRowIndex = dgvMaster.SelectedRows(0).Index
            End If
        End If
    End Sub
    ''' <summary>
    ''' With default arguments and group filter value 2, the query is "SELECT * FROM CasteMaster
    ''' WHERE 1=1 AND ReligionId=" plus strSQL of 2, then "ORDER BY Caste".
    ''' </summary>
    Public Sub FillGrid(Optional ByVal strTableName As String = "", Optional ByVal strWhere As String = "1=1", Optional ByVal strOrder As String = "1")
        If strTableName = "" Then
            strTableName = MasterTableName
        End If
        ' "1" is taken as no order given, so the list sorts by the name field.
        If strOrder = "1" Then strOrder = MasterFieldName
        ' -9999 in the combo means no group filter. Mastercase and btnRefresh put that value back.
        If cmbGrpMasterOcc.SelectedValue <> -9999L Then
            strWhere = strWhere & " AND " & MasterGrpFieldId & "=" & strSQL(cmbGrpMasterOcc.SelectedValue)
        End If
        Dim str As String = "SELECT * FROM " & strTableName & " WHERE " & strWhere & " ORDER BY " & strOrder
        fillSearch(str)
    End Sub
    ''' <summary>
    ''' Only case 6 is configured; any other gMasterForm value keeps the names from the previous
    ''' call.
    ''' </summary>
    Private Sub Mastercase()
        Select Case gMasterForm
            Case 6 'Caste Master
                MasterName = "Caste"
                lblMasterName.Text = "Religion"
                MasterFormName = frmCaste
                MasterTableName = "CasteMaster"
                MasterFieldId = "CasteId"
                MasterFieldName = "Caste"
                MasterGrpTableName = "ReligionMaster"
                MasterGrpFieldId = "ReligionId"
                ucboFillBySort("ReligionId", "Religion", "ReligionMaster", cmbGrpMasterOcc, conMember, False, True, 2, "")
        End Select
        ' Selecting -9999 after filling the combo starts the list unfiltered.
        cmbGrpMasterOcc.SelectedValue = -9999L
        Text = MasterName
        ' The grid is rebuilt here so its Name header shows the MasterName just set.
        initGrid()
    End Sub
    Private Sub fillSearch(ByVal str As String)
        Dim cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer = 0
        With dgvMaster
            'Fill dataGrid
            .Rows.Clear()
            .Rows.Add()
            cmd = New SqlClient.SqlCommand(str, conMember)
            If searchPattern IsNot Nothing Then cmd.Parameters.AddWithValue("@SearchText", searchPattern)
            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds)
            If ds.Tables(0).Rows.Count = 0 Then .Rows.Clear()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                If i >= .Rows.Count Then .Rows.Add()
                .Item(cxId, i).Value = ds.Tables(0).Rows(i).Item(MasterFieldId)
                .Item(cxName, i).Value = ds.Tables(0).Rows(i).Item(MasterFieldName)
            Next
            If g = 0 Then .ClearSelection()
            ' A search with no match shows a message and empties the search box.
            If ds.Tables(0).Rows.Count = 0 And txtSearch.Text <> "" Then
                uMsgI(MasterName & " With '" & txtSearch.Text & "' Not Found")
                uTxtClear(txtSearch)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checks run in order: nothing ticked with rows present, an empty grid, more than one tick,
    ''' then one reserved tick for a non-programmer. Only if none of these apply does it return
    ''' True.
    ''' </summary>
    Private Function EditMsgContent(Optional ByVal cntReserved As Boolean = False) As Boolean
        If gridSelRowsCnt = 0 And dgvMaster.Rows.Count > 0 Then
            uMsgE("Select " & MasterName & " to Edit")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt = 0 And dgvMaster.Rows.Count = 0 Then
            uMsgE("No " & MasterName & " to Edit")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt > 1 Then
            uMsgE("Select any one " & MasterName & " to Edit")
            btnEdit.Focus()
            Return False
        ElseIf cntReserved And gridSelRowsCnt = 1 And Not gIsProgrammer Then
            uMsgE("'" & gMasterFieldName & "' is Reserved,Modification Not Possible For Predefined " & MasterName)
            If dgvMaster.SelectedCells(cxCheck).Value = True Then dgvMaster.SelectedCells(cxCheck).Value = False
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' With 3 ticked rows, one of them id 50 and two above 100, a non-programmer gets rowCnt 2 and
    ''' cntReserved True. That reaches the branch at 179, which asks to delete the others. If all
    ''' three were reserved, rowCnt 0 would stop at the branch at 175 instead.
    ''' </summary>
    Private Function DelMsgContent(Optional ByVal cntReserved As Boolean = False) As Boolean
        If gridSelRowsCnt = 0 And dgvMaster.Rows.Count > 0 Then
            uMsgE("Select " & MasterName & " to Delete")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt = 0 And dgvMaster.Rows.Count = 0 Then
            uMsgE("No " & MasterName & " to Delete")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt = 1 And cntReserved And Not gIsProgrammer Then
            uMsgE("'" & gMasterFieldName & "' is Reserved,Deletion Not Possible For Predefined " & MasterName)
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt > 1 And (Not cntReserved Or gIsProgrammer) Then
            If uMsgBoxDelete(MasterName, " the selected " & gridSelRowsCnt & " " & MasterName & "s") Then
                Return True
            Else
                Return False
            End If
        ElseIf gridSelRowsCnt > 1 And cntReserved And rowCnt = 0 And Not gIsProgrammer Then
            uMsgE("Selected " & MasterName & "s Are Reserved,Deletion Not Possible For Predefined")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt > 1 And cntReserved And Not gIsProgrammer Then
            If uMsgBoxDelete(MasterName, " the selected " & MasterName & "s other than predefined") Then
                Return True
            Else
                Return False
            End If
        ElseIf gridSelRowsCnt = 1 And (Not cntReserved Or gIsProgrammer) Then
            If uMsgBoxDelete(MasterName, " the  " & MasterName & " '" & gMasterFieldName & "'") Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Recounts the ticks on every call. gMasterFieldId and gMasterFieldName end up holding the
    ''' lowest ticked row. Returns True if any ticked id is 100 or below. For example, ticks on ids
    ''' 7 and 120 give gridSelRowsCnt 2 and rowCnt 1, and the function returns True.
    ''' </summary>
    Private Function loadEdit() As Boolean
        Dim cntReserved As Boolean = False
        gridSelRowsCnt = 0
        rowCnt = 0
        Dim r As Integer
        For r = 0 To dgvMaster.Rows.Count - 1
            If dgvMaster.Item(cxCheck, r).Value = True Then
                gridSelRowsCnt += 1
                gMasterFieldId = dgvMaster.Item(cxId, r).Value
                gMasterFieldName = dgvMaster.Item(cxName, r).Value
                If dgvMaster.Item(cxId, r).Value > 100 Then
                    rowCnt += 1
                Else
                    cntReserved = True
                End If
            End If
        Next
        Return cntReserved
    End Function
    Private Sub edit()
        Dim cntReserved As Boolean = loadEdit()
        ' ShowDialog blocks until the dialog closes. When the checks fail, ticks are cleared and
        ' the id is reset to -1 instead.
        If EditMsgContent(cntReserved) Then
            MasterFormShowDialog(MasterFormName)
        Else
            GridClearCheckAll()
            gMasterFieldId = -1
        End If
    End Sub
    Private Function isDeletable() As Boolean
        Dim isReserved As Boolean = loadEdit()
        If DelMsgContent(isReserved) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Issues one deleteRecords call per ticked row, with the condition fieldId=id.
    ''' </summary>
    Private Sub delMaster(ByVal tableName As String, ByVal fieldId As String)
        Dim r As Integer
        For r = 0 To dgvMaster.Rows.Count - 1
            If dgvMaster.Item(cxCheck, r).Value = True Then
                ' Rows with ids of 100 or below are deleted only for programmers. Otherwise they
                ' are skipped without a message, which matches the "other than predefined" prompt.
                If dgvMaster.Item(cxId, r).Value > 100 Then
                    deleteRecords(tableName, fieldId & "=" & dgvMaster.Item(cxId, r).Value, conMember, Nothing)
                ElseIf gIsProgrammer Then
                    deleteRecords(tableName, fieldId & "=" & dgvMaster.Item(cxId, r).Value, conMember, Nothing)
                End If
            End If
        Next
    End Sub
    Private Sub deleteMaster()
        delMaster(MasterTableName, MasterFieldId)
    End Sub
    ''' <summary>
    ''' Sends "&lt;CASTE&gt;" through MainMenu after every delete attempt, whether or not anything
    ''' was deleted.
    ''' </summary>
    Private Sub updateData()
        Select Case gMasterForm
            Case 6 'Caste Master
                MainMenu.notify("<CASTE>", "", "", "")
        End Select
    End Sub
    Private Sub MasterFormShowDialog(ByVal MasterForm As Form)
        MasterForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs init only; the grid is loaded by FillGrid calls from other handlers and from update.
    ''' </summary>
    Private Sub frmAreaView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        Try
            refreshForm()
            ' Ticks are cleared and the id is set to -1 before the dialog opens, so it does not
            ' pick up a previously ticked record.
            GridClearCheckAll()
            gMasterFieldId = -1
            MasterFormShowDialog(MasterFormName)
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            edit()
            refreshForm()
        Catch ex As Exception
            ' Puts the cursor back to normal in case it was changed before the error.
            Cursor = Cursors.Default
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            gMasterForm = eMasterForm.mnuCaste ' the castes this list shows, whatever list was opened since
            If isDeletable() Then
                deleteMaster()
                refreshForm()
                ' After a delete, the list reloads without any search filter; the group filter is
                ' kept because FillGrid reads the combo.
                FillGrid(MasterTableName, "1=1", MasterFieldName)
                gMasterFieldId = -1
            Else
                refreshForm()
                GridClearCheckAll()
                gMasterFieldId = -1
            End If
            updateData()
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
            refreshForm()
            ' The error path reloads and clears ticks so the grid does not show stale rows after a
            ' partial delete.
            FillGrid(MasterTableName, "1=1", MasterFieldName)
            GridClearCheckAll()
            gMasterFieldId = -1
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub GridCheckAll()
        Dim r As Integer
        For r = 0 To dgvMaster.Rows.Count - 1
            dgvMaster.Item(cxCheck, r).Value = True
        Next
        dgvMaster.Select()
    End Sub
    Private Sub GridClearCheckAll()
        Dim r As Integer
        For r = 0 To dgvMaster.Rows.Count - 1
            dgvMaster.Item(cxCheck, r).Value = False
        Next
        dgvMaster.ClearSelection()
    End Sub
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            ' Unchecking clears the ticks only when a user toggles the box. For example, with 5
            ' rows all ticked, unticking one sets checkstate, unchecks this box, and the remaining
            ' 4 ticks survive.
            If chkSelectAll.Checked = True Then
                GridCheckAll()
            ElseIf Not chkSelectAll.Checked And Not checkstate Then
                GridClearCheckAll()
            End If
            checkstate = False
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            GridSearch()
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub

    Private Sub dgvMaster_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaster.CellContentClick
        Try
            ' Commits the checkbox edit first so loadEdit reads the new value; without it the
            ' count would lag one click behind.
            dgvMaster.CommitEdit(DataGridViewDataErrorContexts.Commit)
            loadEdit()
            ' A tick alone opens nothing, so frmCaste (also opened by F12) stays in add mode.
            gMasterFieldId = -1
            checkstate = True
            ' Select All shows checked only when every row is ticked.
            If gridSelRowsCnt <> dgvMaster.Rows.Count Then
                chkSelectAll.Checked = False
            Else
                chkSelectAll.Checked = True
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub GridSearch()
        g = 0
        Dim srchTxt As String = MasterFieldName & " like @SearchText"
        searchPattern = "%" & txtSearch.Text & "%"
        Try
            FillGrid(MasterTableName, srchTxt, MasterFieldName)
        Finally
            searchPattern = Nothing
        End Try
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' Clears the search, group filter and Select All box, then reloads with defaults.
            uTxtClear(txtSearch)
            cmbGrpMasterOcc.SelectedValue = -9999L
            chkSelectAll.Checked = False
            FillGrid()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub dgvMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvMaster.KeyDown
        Try
            ' Delete key (46) runs the delete handler on the ticked rows; Enter (13) moves focus
            ' to the Edit button.
            If e.KeyValue = 46 Then
                dgvMaster.ClearSelection()
                btnDelete_Click(sender, e)
            End If
            If e.KeyValue = 13 Then
                dgvMaster.ClearSelection()
                btnEdit.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyValue = 13 Then
                dgvMaster.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Resets the search and counters, then reloads the list under the newly selected group.
    ''' </summary>
    Private Sub cmbrelisubocc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGrpMasterOcc.SelectedIndexChanged
        Try
            refreshForm()
            FillGrid(MasterTableName, "1=1", MasterFieldName)

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Unselects every row when focus leaves the grid; any error during this is ignored.
    ''' </summary>
    Private Sub dgvMaster_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMaster.Leave
        Dim i As Integer
        Try
            For i = 0 To dgvMaster.RowCount - 1
                dgvMaster.Rows(i).Selected = False
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgvMaster_Enter(sender As Object, e As EventArgs) Handles dgvMaster.Enter
    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        Dim iX As Integer = Asc(e.KeyChar)
        ' Blocks typing of ' and % in the search box; % is the LIKE wildcard the search already
        ' wraps around the text.
        If Chr(iX) = "'" Or Chr(iX) = "%" Then
            e.Handled = True
        End If
    End Sub

    Private Sub dgvMaster_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaster.CellDoubleClick
        Try
            ' Ticks the Select column of the double-clicked row so edit() counts it, then clears
            ' all ticks once the dialog closes.
            dgvMaster.CurrentRow.Cells(1).Value = True
            edit()
            refreshForm()
            GridClearCheckAll()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub
    ''' <summary>
    ''' A numeric wMsg switches gMasterForm before the reload. Any notification reloads the whole
    ''' list with default filter and order and no row preselected.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        If IsNumeric(wMsg) Then
            gMasterForm = wMsg
        End If
        FillgridAfterCheck("", "1=1", "1", -1)
    End Sub
End Class
