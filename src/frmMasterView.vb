''' <summary>
''' Lists the rows of one lookup table, chosen by the global gMasterForm, with a tick-box column for
''' picking rows to edit or delete. Mastercase maps gMasterForm to a caption, table, id and name
''' columns and a detail form, then rebuilds the grid; FillGrid builds a SELECT from those values
''' and fillSearch copies the id and name of each result row into the grid. Ticking rows runs
''' loadEdit, which counts the ticks into gridSelRowsCnt and rowCnt and copies the last ticked row
''' into gMasterFieldId and gMasterFieldName for the detail form. Ids of 100 or less are handled as
''' reserved: only gIsProgrammer users may edit or delete them. Each user action first calls
''' thisKind so that gMasterForm again matches the list on screen.
''' </summary>
Public Class frmMasterView
    Const cnstformCaption = "Master View"
    ''' <summary>
    ''' Column positions once initGrid has inserted the tick box: Id at 0, tick box at 1, name at 2;
    ''' several methods index these columns by the literal numbers instead.
    ''' </summary>
    Const cxId As Byte = 0
    Const cxCheck As Byte = 1
    Const cxName As Byte = 2
    Dim editMode As Boolean

    ''' <summary>
    ''' Set only by Mastercase; if gMasterForm matches no case, these keep the values of the
    ''' previous master.
    ''' </summary>
    Dim MasterName As String
    Dim MasterFormName As Form
    Dim MasterTableName As String
    Dim MasterFieldId As String
    Dim MasterFieldName As String

    Public g As Integer 'master change
    ''' <summary>
    ''' Stays 0 until FillGrid first runs, and thisKind leaves gMasterForm alone while it is 0.
    ''' </summary>
    Dim viewKind As Integer 'the gMasterForm value this list shows


    ''' <summary>
    ''' Set by loadEdit to the number of ticked rows whose Id is above 100; DelMsgContent reads 0
    ''' here, with several rows ticked, as every ticked row being reserved.
    ''' </summary>
    Dim rowCnt As Long
    ''' <summary>
    ''' Number of ticked rows as last counted by loadEdit; refreshForm zeroes both counters, so they
    ''' are only current right after loadEdit.
    ''' </summary>
    Dim gridSelRowsCnt As Long
#Region "Init "
    ''' <summary>
    ''' Builds the grid columns before refreshForm resets the search box and counters; the rows come
    ''' from FillGrid.
    ''' </summary>
    Private Sub init() 'Initialise 5
        initform()
        refreshForm()
    End Sub
    Private Sub initform()
        showTitleIcon(Me)
        initGrid()

    End Sub
    Private Sub initGrid()
        'MASTER VIEW
        dgvMaster.EndEdit()
        dgvMaster.Columns.Clear()
        ' The header gets only Id and name; inserting the tick box at position 1 then pushes the
        ' name column to 2.
        uDgdFillHeader(dgvMaster, New String() {"Id", MasterName})

        Dim CheckBoxColumn As New DataGridViewCheckBoxColumn

        dgvMaster.Columns.Insert(1, CheckBoxColumn)
        CheckBoxColumn.HeaderText = "Select "

        uDgdSetColumnWidthAuto(dgvMaster, New Double() {0, 0.8, 3})
        udgdColumnAlign(dgvMaster, DataGridViewContentAlignment.MiddleCenter, New Integer() {cxId, cxCheck})
        udgdColumnAlign(dgvMaster, DataGridViewContentAlignment.MiddleLeft, New Integer() {cxName})

        ' Only the tick-box and name columns are made unsortable; the Id column keeps its default.
        udgdColumnNotSortable(dgvMaster, New Integer() {1, 2})

        Dim column As DataGridViewColumn
        ' Every column except the tick box is read-only, so the grid can only change a row's tick.
        For Each column In dgvMaster.Columns
            If column.Index <> 1 Then
                column.ReadOnly = True
            End If
        Next column
    End Sub
#End Region

#Region "Common"
    ''' <summary>
    ''' Resets the search box, the select-all box and both tick counters, but leaves the tick values
    ''' in the grid; callers pair it with GridClearCheckAll where the ticks must go too.
    ''' </summary>
    Private Sub refreshForm()
        uTxtClear(New TextBox() {txtSearch})
        chkSelectAll.Checked = False
        rowCnt = 0
        gridSelRowsCnt = 0
    End Sub

    Sub FillGrid(Optional ByVal strTableName As String = "", Optional ByVal strWhere As String = "1=1", Optional ByVal strOrder As String = "1", Optional ByVal masterId As Long = -1)
        'MASTER VIEW
        ' A detail form's save (g set) refreshes this list only while it is open on that master.
        If g <> 0 And (Not Visible Or gMasterForm <> viewKind) Then g = 0 : Exit Sub
        ' Must run before the SQL is built because it fills the table and column names; it also
        ' calls initGrid, so every refresh rebuilds the columns.
        Mastercase()
        viewKind = gMasterForm

        ' With no arguments, for gMasterForm 1 the query becomes "SELECT * FROM AreaMaster WHERE
        ' 1=1 ORDER BY Area".
        If strTableName = "" Then
            strTableName = MasterTableName
        End If

        If strOrder = "1" Then
            strOrder = MasterFieldName
        End If

        Dim strSQL As String
        strSQL = "SELECT * FROM " & strTableName & " WHERE " & strWhere & " ORDER BY " & strOrder
        fillSearch(strSQL)
        'select a row with the recently added record

        If Not masterId = -1 Then
            ' Row 0 is deselected first, then each row whose Id equals masterId is selected.
            dgvMaster.Rows(0).Selected = False
            For i As Integer = 0 To dgvMaster.Rows.Count - 1
                If dgvMaster.Item(0, i).Value = masterId Then
                    dgvMaster.Rows(i).Selected = True
                End If
            Next
        End If

        ' Stays 0 unless some row is selected; only then is the grid scrolled so the first
        ' selected row is at the top.
        Dim selectedrow As Integer
        For i As Integer = 0 To dgvMaster.Rows.Count - 1
            If dgvMaster.Rows(i).Selected = True Then
                selectedrow = 1
            End If
        Next
        If selectedrow = 1 Then
            If dgvMaster.SelectedRows(0).Index >= 0 Then
                dgvMaster.FirstDisplayedScrollingRowIndex = dgvMaster.SelectedRows(0).Index
            End If
        End If
        ' Cleared at the end so that a later ordinary call does not pass the guard at the top as
        ' if a detail form had asked for it.
        g = 0

    End Sub
#End Region


#Region "CheckGrid"
    ''' <summary>
    ''' Picks the captions and names for gMasterForm; case 6 and any value above 18 match nothing,
    ''' so the previous values stay.
    ''' </summary>
    Private Sub Mastercase()

        Select Case gMasterForm 'master change
            Case 1
                MasterName = "Area"
                MasterFormName = FrmArea
                MasterTableName = "AreaMaster"
                MasterFieldId = "AreaId"
                MasterFieldName = "Area"

            Case 2
                MasterName = "District"
                MasterFormName = FrmDistrict
                MasterTableName = "DistrictMaster"
                MasterFieldId = "DistrictId"
                MasterFieldName = "District"

            Case 3
                MasterName = "Salutation"
                MasterFormName = FrmSalutation
                MasterTableName = "SalutationMaster"
                MasterFieldId = "SalutationId"
                MasterFieldName = "Salutation"

            Case 4
                MasterName = "Blood Group"
                MasterFormName = FrmBloodGroup
                MasterTableName = "BloodGroupMaster"
                MasterFieldId = "BloodGroupId"
                MasterFieldName = "BloodGroup"

            Case 5
                MasterName = "Religion"
                MasterFormName = FrmReligion
                MasterTableName = "ReligionMaster"
                MasterFieldId = "ReligionId"
                MasterFieldName = "Religion"

            Case 7
                MasterName = "Fees Category"
                MasterFormName = frmFeeCategory
                MasterTableName = "FeesCategoryMaster"
                MasterFieldId = "FeesCategoryId"
                MasterFieldName = "FeesCategory"

            Case 8
                MasterName = "Member Type"
                MasterFormName = frmMemberType
                MasterTableName = "MemberTypeMaster"
                MasterFieldId = "MemberTypeId"
                MasterFieldName = "MemberType"

            Case 9
                MasterName = "Designation"
                MasterFormName = FrmDesignation
                MasterTableName = "DesignationMaster"
                MasterFieldId = "DesignationId"
                MasterFieldName = "Designation"


            Case 10
                MasterName = "Responsibility"
                MasterFormName = frmResponsibility
                MasterTableName = "ResponsibilityMaster"
                MasterFieldId = "ResponsibilityId"
                MasterFieldName = "Responsibility"

            Case 11
                MasterName = "Qualification"
                MasterFormName = FrmQualification
                MasterTableName = "QualificationMaster"
                MasterFieldId = "QualificationId"
                MasterFieldName = "Qualification"

            Case 12
                MasterName = "Releaving Reason"
                MasterFormName = FrmReleavingReason
                MasterTableName = "ReleavingReasonMaster"
                MasterFieldId = "ReleavingReasonId"
                MasterFieldName = "ReleavingReason"

            Case 13
                ' The caption of the three Information masters comes from getRegistry, with a
                ' numbered default when it returns an empty string.
                MasterName = getRegistry("INFORMATION1CAPTION")
                If MasterName = String.Empty Then
                    MasterName = "Information 1"
                End If

                MasterFormName = FrmInformation1
                MasterTableName = "Information1Master"
                MasterFieldId = "Information1Id"
                MasterFieldName = "Information1"

            Case 14
                MasterName = getRegistry("INFORMATION2CAPTION")
                If MasterName = String.Empty Then
                    MasterName = "Information 2"
                End If

                MasterFormName = frmInformation2
                MasterTableName = "Information2Master"
                MasterFieldId = "Information2Id"
                MasterFieldName = "Information2"

            Case 15
                MasterName = getRegistry("INFORMATION3CAPTION")
                If MasterName = String.Empty Then
                    MasterName = "Information 3"
                End If

                MasterFormName = frmInformation3
                MasterTableName = "Information3Master"
                MasterFieldId = "Information3Id"
                MasterFieldName = "Information3"

            Case 16
                MasterName = "Occupation"
                MasterFormName = FrmOccupation
                MasterTableName = "OccupationMaster"
                MasterFieldId = "OccupationId"
                MasterFieldName = "Occupation"

            Case 17
                MasterName = "Certificate"
                MasterFormName = frmCertificats
                MasterTableName = "CertificateMaster"
                MasterFieldId = "CertificateId"
                MasterFieldName = "CertificateDesc"

            Case 18
                MasterName = "Relationship"
                MasterFormName = frmRelationship
                MasterTableName = "RelationshipMaster"
                MasterFieldId = "RelationshipId"
                MasterFieldName = "RelationshipName"

        End Select

        ' The grid is rebuilt here so its name header shows the current MasterName.
        Me.Text = MasterName
        initGrid()

    End Sub

    ''' <summary>
    ''' Looks up SValue in Params for the given key and returns it for the first matching row, or
    ''' "Information" when nothing matches.
    ''' </summary>
    Private Function defaultSelected(ByVal strwhere As String) As String
        Dim cmd As New SqlClient.SqlCommand
        Dim oAdp As New SqlClient.SqlDataAdapter
        Dim dataSetContent As New DataSet

        Dim strQuery As String
        strQuery = "SELECT SValue FROM Params WHERE SKey=" & strSQL(strwhere)

        cmd = New SqlClient.SqlCommand(strQuery, conMember)
        oAdp = New SqlClient.SqlDataAdapter(cmd)
        oAdp.Fill(dataSetContent)
        If dataSetContent.Tables(0).Rows.Count > 0 Then

            Return dataSetContent.Tables(0).Rows(0).Item("SValue")

        Else
            Return "Information"
        End If
    End Function
  
    ''' <summary>
    ''' Copies only the id and name columns of each result row into grid columns 0 and 2, leaving
    ''' the tick box empty.
    ''' </summary>
    Private Sub fillSearch(ByVal str As String)

        Dim cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim rowCount As Integer = 0
        With dgvMaster

            .Rows.Clear()
            ' One empty row is added first; rows are then added inside the loop as needed.
            .Rows.Add()
            cmd = New SqlClient.SqlCommand(str, conMember)
            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds)
            ' With no result rows the grid is emptied and the loop below runs from 0 to -1, so
            ' nothing is written.
            If ds.Tables(0).Rows.Count = 0 Then
                dgvMaster.Rows.Clear()
                rowCnt = 0
            End If
            Dim rowsCount As Long = ds.Tables(0).Rows.Count - 1
            rowCount = 0
            For rowCount = 0 To rowsCount
                ' rowsCount stays at the last result index, so each pass adds a row until the grid
                ' has as many rows as results; for 3 results the grid grows 1, 2, 3 over the
                ' passes for rows 0 and 1, and row 2 needs no new row.
                If (rowsCount >= .Rows.Count) Then
                    .Rows.Add()
                End If
                .Item(0, rowCount).Value = ds.Tables(0).Rows(rowCount).Item(MasterFieldId)
                .Item(2, rowCount).Value = ds.Tables(0).Rows(rowCount).Item(MasterFieldName)
            Next

            ' Only when the refresh was not asked for through g is the selection cleared.
            If g = 0 Then
                dgvMaster.ClearSelection()
            End If

            ' An empty result with search text shows a not-found message and clears the search
            ' box.
            If ds.Tables(0).Rows.Count = 0 And txtSearch.Text <> "" Then
                uMsgI(MasterName & " With '" & txtSearch.Text & "' Not Found")
                uTxtClear(New TextBox() {txtSearch})
            End If

        End With

    End Sub
#End Region

#Region "Editdelete"

    ''' <summary>
    ''' cntReserved is loadEdit's result, True when a ticked row has an Id of 100 or less; with
    ''' exactly one tick, that is the row named in gMasterFieldName.
    ''' </summary>
    Private Function EditMsgContent(Optional ByVal cntReserved As Boolean = False) As Boolean
        If gridSelRowsCnt = 0 Then
            uMsgE("Select " & MasterName & " to Edit")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt > 1 Then
            uMsgE("Select any one " & MasterName & " to Edit")
            btnEdit.Focus()
            Return False
        ElseIf cntReserved And gridSelRowsCnt = 1 And Not gIsProgrammer Then
            uMsgE("Cannot Edit '" & gMasterFieldName & "' as this type is reserved")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the user confirms in uMsgBoxDelete; with several rows ticked, the
    ''' branch taken depends on whether any ticked row is reserved and whether all of them are.
    ''' </summary>
    Private Function DelMsgContent(Optional ByVal cntReserved As Boolean = False) As Boolean
        If gridSelRowsCnt = 0 Then
            uMsgE("Select " & MasterName & " to Delete")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt = 1 And cntReserved And Not gIsProgrammer Then
            uMsgE("Cannot Delete '" & gMasterFieldName & "' as this type is reserved")
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt > 1 And (Not cntReserved Or gIsProgrammer) Then
            If uMsgBoxDelete(MasterName, " the selected " & gridSelRowsCnt & " " & If(MasterName.EndsWith("y"), MasterName.Remove(MasterName.Length - 1) & "ies", MasterName & "s")) Then
                Return True
            Else
                Return False
            End If
        ElseIf gridSelRowsCnt > 1 And cntReserved And rowCnt = 0 And Not gIsProgrammer Then
            If MasterName.EndsWith("y") Then
                uMsgE("Selected " & MasterName.Remove(MasterName.Length - 1) & "ies Are Reserved,Deletion Not Possible For Predefined")
            Else
                uMsgE("Selected " & MasterName & "s Are Reserved,Deletion Not Possible For Predefined")
            End If
            dgvMaster.Focus()
            Return False
        ElseIf gridSelRowsCnt > 1 And cntReserved And Not gIsProgrammer Then
            If uMsgBoxDelete(MasterName, " the selected " & If(MasterName.EndsWith("y"), MasterName.Remove(MasterName.Length - 1) & "ies other than predefined", MasterName & "s other than predefined")) Then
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
    ''' Returns True if any ticked row has an Id of 100 or less; on every pass through a ticked row
    ''' it overwrites gMasterFieldId and gMasterFieldName, so with several ticks they hold the last
    ''' one.
    ''' </summary>
    Private Function loadEdit() As Boolean
        loadEdit = False
        gridSelRowsCnt = 0
        rowCnt = 0

        'count the checked rows
        For rowCount As Integer = 0 To dgvMaster.Rows.Count - 1
            If dgvMaster.Item(1, rowCount).Value = True Then
                gridSelRowsCnt = gridSelRowsCnt + 1
                gMasterFieldId = dgvMaster.Item(0, rowCount).Value
                gMasterFieldName = dgvMaster.Item(2, rowCount).Value
                ' Ids above 100 count in rowCnt; the rest set the reserved flag.
                If dgvMaster.Item(0, rowCount).Value > 100 Then
                    rowCnt = rowCnt + 1
                Else
                    loadEdit = True
                End If
            End If
        Next
    End Function


    ''' <summary>
    ''' Tells MainMenu, with a tag per master, that the list for gMasterForm changed; for 6 or
    ''' unknown values nothing is sent.
    ''' </summary>
    Private Sub updateData()
        Select Case gMasterForm
            Case 1
                MainMenu.notify("<AREA>", "", "", "")
            Case 2
                MainMenu.notify("<DISTRICT>", "", "", "")
            Case 3
                MainMenu.notify("<SALUTATION>", "", "", "")
            Case 4
                MainMenu.notify("<BLOODGROUP>", "", "", "")
            Case 5
                MainMenu.notify("<RELIGION>", "", "", "")
            Case 7
                MainMenu.notify("<FEESCATEGORY>", "", "", "")
            Case 8
                MainMenu.notify("<MEMBERTYPE>", "", "", "")
            Case 9
                MainMenu.notify("<DESIGNATION>", "", "", "")
            Case 10
                MainMenu.notify("<RESPONSIBILITY>", "", "", "")
            Case 11
                MainMenu.notify("<QUALIFICATION>", "", "", "")
            Case 12
                MainMenu.notify("<RELEAVINGREASON>", "", "", "")
            Case 13
                MainMenu.notify("<INFORMATION1>", "", "", "")
            Case 14
                MainMenu.notify("<INFORMATION2>", "", "", "")
            Case 15
                MainMenu.notify("<INFORMATION3>", "", "", "")
            Case 16
                MainMenu.notify("<OCCUPATION>", "", "", "")
            Case 17
                MainMenu.notify("<CERTIFICATE>", "", "", "")
            Case 18
                MainMenu.notify("<RELATIONSHIP>", "", "", "")
        End Select
    End Sub
    ''' <summary>
    ''' On success the detail form opens with gMasterFieldId from loadEdit's single ticked row; on
    ''' refusal the ticks are cleared and gMasterFieldId is set to -1.
    ''' </summary>
    Private Sub edit()
        Dim loadedit As Boolean
        loadedit = Me.loadEdit()
        If EditMsgContent(loadedit) Then
            MasterFormShowDialog(MasterFormName)
        Else
            GridClearCheckAll()
            gMasterFieldId = -1
        End If

    End Sub
    Private Function isDeletable() As Boolean
        Dim loadedit As Boolean
        loadedit = Me.loadEdit()
        If DelMsgContent(loadedit) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Deletes each ticked row by its Id; rows with an Id of 100 or less are deleted only for
    ''' gIsProgrammer.
    ''' </summary>
    Private Sub delMaster(ByVal tableName As String, ByVal fieldId As String)
        For rowCount As Integer = 0 To dgvMaster.Rows.Count - 1
            If dgvMaster.Item(1, rowCount).Value = True Then
                If dgvMaster.Item(0, rowCount).Value > 100 Then

                    deleteRecords(tableName, fieldId & "=" & dgvMaster.Item(0, rowCount).Value, conMember, Nothing)
                Else
                    If gIsProgrammer Then
                        deleteRecords(tableName, fieldId & "=" & dgvMaster.Item(0, rowCount).Value, conMember, Nothing)
                    End If
                End If
            End If
        Next

    End Sub
    Private Sub deleteMaster()
        delMaster(MasterTableName, MasterFieldId)
    End Sub
    ''' <summary>
    ''' The user works on this list, so the current master is the one it shows again (an F12 key
    ''' on another screen may have changed it since).
    ''' </summary>
    Private Sub thisKind()
        ' A value of 0 means FillGrid has not run yet, so gMasterForm keeps whatever it is.
        If viewKind <> 0 Then gMasterForm = viewKind
    End Sub
    Private Sub MasterFormShowDialog(ByVal MasterForm As Form)
        ' Modal, so the caller's next steps (refreshForm, GridClearCheckAll) run only after the
        ' detail form closes.
        MasterForm.ShowDialog()
    End Sub
#End Region

#Region "Buttons"
    ''' <summary>
    ''' Errors from building the form are reported through errorTrap rather than stopping the load.
    ''' </summary>
    Private Sub frmAreaView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Try
            thisKind()
            refreshForm()
            GridClearCheckAll()
            ' -1 here before the dialog opens, so the detail form starts with no row picked.
            gMasterFieldId = -1
            MasterFormShowDialog(MasterFormName)

        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
    ''' <summary>
    ''' The ticks are cleared after the detail form closes, whether or not it opened.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            thisKind()
            edit()
            refreshForm()
            GridClearCheckAll()
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub

    ''' <summary>
    ''' Both branches reload the list and reset gMasterFieldId; the refused branch also clears the
    ''' ticks.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            thisKind()
            If isDeletable() Then
                deleteMaster()
                refreshForm()
                FillGrid()
                gMasterFieldId = -1
            Else
                refreshForm()
                GridClearCheckAll()
                FillGrid()
                gMasterFieldId = -1
            End If
            ' MainMenu is notified even when the deletion was refused or cancelled.
            updateData()
        Catch ex As Exception
            ' After an error the list is reloaded and the ticks cleared, so the grid again shows
            ' what the table holds.
            errorTrap(ex.Message, MasterName)
            refreshForm()
            FillGrid()
            GridClearCheckAll()
            gMasterFieldId = -1
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region " Check All "

    ''' <summary>
    ''' Ticks every row; gridSelRowsCnt is not updated until loadEdit runs again.
    ''' </summary>
    Private Sub GridCheckAll()
        For rowCount As Integer = 0 To dgvMaster.Rows.Count - 1
            dgvMaster.Item(1, rowCount).Value = True
        Next rowCount
        dgvMaster.Select()
    End Sub
    Private Sub GridClearCheckAll()
        For rowCount As Integer = 0 To dgvMaster.Rows.Count - 1
            dgvMaster.Item(1, rowCount).Value = False
        Next rowCount
        dgvMaster.ClearSelection()
    End Sub

    ''' <summary>
    ''' Set by CellContentClick just before it changes chkSelectAll, so that the handler below does
    ''' not wipe the user's own ticks.
    ''' </summary>
    Dim checkstate As Boolean = False
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If chkSelectAll.Checked = True Then
                GridCheckAll()
            ElseIf chkSelectAll.Checked = False And checkstate = False Then
                GridClearCheckAll()
            End If
            ' Reset after each change, so only the one change made by CellContentClick is treated
            ' as coming from a row click.
            checkstate = False
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
#End Region

#Region "SearchandBlock "


    Private Sub gridSearch()
        Dim strwhere As String
        ' Matches the name column anywhere in the text, e.g. "ar" finds any name containing "ar";
        ' the results are ordered by name.
        strwhere = MasterFieldName & " like '%" & strSQL1(txtSearch.Text) & "%'"
        FillGrid(MasterTableName, strwhere, MasterFieldName)

    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress

        Dim acode As Integer = Asc(e.KeyChar)
        ' Apostrophes and percent signs are refused at the keyboard so they never reach the LIKE
        ' pattern built in gridSearch.
        If Chr(acode) = "'" Or Chr(acode) = "%" Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Each change of the search text queries the table again.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            thisKind()
            gridSearch()
        Catch ex As Exception
            errorTrap(ex.Message, MasterName)
        End Try
    End Sub
#End Region

#Region "GridClick"
    Private Sub dgvMaster_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaster.CellContentClick
        Try
            ' Commits the tick-box edit first, so loadEdit counts the new tick state and not the
            ' old one.
            dgvMaster.CommitEdit(DataGridViewDataErrorContexts.Commit)
            loadEdit()
            ' A tick alone opens nothing, so the detail forms (also opened by F12) stay in add mode.
            gMasterFieldId = -1

            ' The select-all box follows the ticks: checked only when every row is ticked.
            If gridSelRowsCnt <> dgvMaster.Rows.Count Then
                checkstate = True
                chkSelectAll.Checked = False
            Else
                checkstate = True
                chkSelectAll.Checked = True
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the search box and the select-all box, then reloads the whole list for the master on
    ''' screen.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            thisKind()
            uTxtClear(New TextBox() {txtSearch})
            chkSelectAll.Checked = False

            FillGrid()
            txtSearch.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub dgvMaster_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvMaster.KeyDown
        Try
            ' 46 is Keys.Delete: the selection is cleared and the ticked rows go through the same
            ' path as the Delete button.
            If e.KeyValue = 46 Then
                dgvMaster.ClearSelection()
                btnDelete_Click(sender, e)
            End If
            ' 13 is Keys.Enter: focus moves to the Edit button instead of the grid moving to the
            ' next row.
            If e.KeyValue = 13 Then
                dgvMaster.ClearSelection()
                btnEdit.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try


    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            ' Enter in the search box moves focus to the grid.
            If e.KeyValue = 13 Then
                dgvMaster.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvMaster_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvMaster.Enter

    End Sub

    Private Sub dgvMaster_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvMaster.Leave

        ' Leaving the grid deselects the current row; the ticks stay as they are.
        If dgvMaster.RowCount > 0 Then
            dgvMaster.CurrentRow.Selected = False
        End If
    End Sub

    Private Sub dgvMaster_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMaster.CellDoubleClick
        Try
            thisKind()
            ' The double-clicked row is ticked before edit runs; rows ticked earlier still count,
            ' so with other ticks present edit asks for only one.
            dgvMaster.CurrentRow.Cells(1).Value = True
            edit()
            refreshForm()
            GridClearCheckAll()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
