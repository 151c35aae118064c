' Lets the user view and edit the amount each fee category is scheduled to pay for each
' installment and fee, stored in the FeesSchedule table. Show builds a grid whose hidden first row
' holds one FeesCategoryId per amount column. Below it, each installment has a bold header row
' followed by one checkable row per fee. Default amounts come from FeesAmountSetting and are then
' overwritten by saved FeesSchedule amounts, which also tick the row. Save and Delete each run in
' one SqlTransaction on conMember, passing the current installment, fee and category to the
' helpers through shared fields. After a commit the grid is reloaded and MainMenu is notified;
' update reloads the combos when this form is notified.
Imports System.Math
Public Class frmFeesShedule
    Implements IObserver

    Const cnstFormCaption As String = "Fees Schedule"
    ''' <summary>
    ''' Set from changeMode when the form is reset.
    ''' </summary>
    Private editMode As Boolean
    ''' <summary>
    ''' Reset to -1 by refreshForm; save overwrites it with a fresh id from getNewId for every
    ''' FeesSchedule row it inserts.
    ''' </summary>
    Private scheduleId As Long

    ''' <summary>
    ''' Replaced by a new command on each call to delete, deleFeesScheduleDetails and
    ''' isExistFeesSchedule, so it only holds the last statement run.
    ''' </summary>
    Private cmd As New SqlClient.SqlCommand

    'dgvFeesShedule Column Index
    Private Const cxCheckBox As Byte = 0
    ''' <summary>
    ''' Fixed grid columns; category amount columns are added after cxFees, so the first one has
    ''' index 4, the value the amount loops start from.
    ''' </summary>
    Private Const cxInstallmentId As Byte = 1
    Private Const cxFeesId As Byte = 2
    Private Const cxFees As Byte = 3

    ''' <summary>
    ''' Rows added up front by getColumnGridview; fillGrid appends more only when installments and
    ''' fees need more than this.
    ''' </summary>
    Private Const cnstGridMinRows As Integer = 25

    ''' <summary>
    ''' Rebuilt by getColumnGridview and read there to add one amount column per category.
    ''' </summary>
    Dim dtFeesCategory As New DataTable

    Public Property Font As System.Drawing.Font

    ''' <summary>
    ''' Written by isCheck; it never goes above 1 because isCheck stops at the first ticked row.
    ''' </summary>
    Private checkRowCount As Integer
    ''' <summary>
    ''' These three ids are the key that delete and isExistFeesSchedule read, so callers must set
    ''' all three before each call; refreshForm resets them to -1.
    ''' </summary>
    Private installmentId As Long
    Private feesId As Long
    Private feesCategoryId As Long

    ''' <summary>
    ''' initCombo must run before initForm because building the grid reads
    ''' ddlFeesCategory.SelectedValue.
    ''' </summary>
    Private Sub init()
        initCombo()
        initForm()
        refreshForm()
    End Sub
    Private Sub initForm()
        showTitleIcon(Me)
        initGrid()
    End Sub
    ''' <summary>
    ''' Returns the form to its start state: no ticks, ids at -1, combos reloaded and an empty grid
    ''' with category columns. The select-all box stays hidden until Show fills the grid.
    ''' </summary>
    Private Sub refreshForm()
        checkDelete = False

        chkSelectAll.Checked = False
        scheduleId = -1
        installmentId = -1
        feesId = -1
        feesCategoryId = -1

        editMode = changeMode(Me, cnstFormCaption, False)
        initCombo()
        initGrid()

        chkSelectAll.Visible = False
    End Sub
    ''' <summary>
    ''' wMsg picks which combo to reload: "&lt;Installment&gt;" reloads only installments,
    ''' "&lt;FEESCATEGORY&gt;" only categories, and an empty string reloads both.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        If wMsg = "<Installment>" Or wMsg = "" Then
            ' Only installments whose id is greater than 100 are offered, sorted by SlNo; fillGrid
            ' applies the same filter when no single installment is chosen.
            ucboFillBySort("InstallmentId", "InstallmentName", "Installment WHERE InstallmentId  >" & 100L, ddlInstallment, conMember, True, True, 2, "SlNo")
        End If
        If wMsg = "<FEESCATEGORY>" Or wMsg = "" Then
            ucboFillBySort("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", ddlFeesCategory, conMember, True, True, "1", "")
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the columns from scratch and leaves the body rows empty; fillGrid does the same
    ''' rebuild before loading data.
    ''' </summary>
    Private Sub initGrid()
        dgvFeesShedule.Columns.Clear()

        uDgdfillHeader(dgvFeesShedule, "", "InstallmentId", "FeesId", "Fees")
        ' Column 0 is the checkbox column; its width is then fixed at 75 here and 40 after
        ' fillGrid.
        uDgdSetColumnWidthAuto(dgvFeesShedule, 1, 0, 0, 2)
        dgvFeesShedule.Columns(0).Width = 75
        getColumnGridview()

        chkSelectAll.Checked = False
    End Sub
    ''' <summary>
    ''' Adds one right-aligned amount column per fee category and stores each category's id in
    ''' hidden row 0 of that column. For example, categories 3 and 5 become columns 4 and 5, with
    ''' row 0 holding 3 and 5. Every later query reads the category of a column from row 0.
    ''' </summary>
    Private Sub getColumnGridview()
        Dim da As New SqlClient.SqlDataAdapter
        Dim dtFi As New DataTable
        dtFeesCategory = New DataTable

        udgdColumnAlign(dgvFeesShedule, DataGridViewContentAlignment.MiddleCenter, cxCheckBox)
        udgdColumnAlign(dgvFeesShedule, DataGridViewContentAlignment.MiddleLeft, cxFees)
        udgdColumnNotSortable(dgvFeesShedule, cxCheckBox, cxInstallmentId, cxFeesId, cxFees)

        Dim wCol As Integer

        dgvFeesShedule.Rows.Clear()
        ' Rows are added before the category columns, so each new column also gets a cell in all
        ' of these rows.
        dgvFeesShedule.Rows.Add(cnstGridMinRows)

        Dim wSql As String
        ' A SelectedValue of -9999 loads every category ordered by id; any other value loads just
        ' the selected category.
        If ddlFeesCategory.SelectedValue = -9999 Then
            wSql = "SELECT FeesCategoryId,FeesCategory  FROM FeesCategoryMaster ORDER BY FeesCategoryId "
        Else
            wSql = "SELECT FeesCategoryId,FeesCategory  FROM FeesCategoryMaster  WHERE FeesCategoryId=" & ddlFeesCategory.SelectedValue
        End If

        dtFeesCategory = getDataTable(wSql, conMember, Nothing)

        Dim j As Long
        wCol = cxFees
        For j = 0 To dtFeesCategory.Rows.Count - 1
            wCol = wCol + 1
            dgvFeesShedule.Columns.Add("Col" & wCol, dtFeesCategory.Rows(j)("FeesCategory"))
            dgvFeesShedule.Rows(0).Cells(wCol).Value = dtFeesCategory.Rows(j)("FeesCategoryId")
            ' Row 0 is hidden and read-only so the category ids it carries can't be seen or
            ' edited.
            dgvFeesShedule.Rows(0).Visible = False
            dgvFeesShedule.Rows(0).Cells(wCol).ReadOnly = True
            udgdColumnAlign(dgvFeesShedule, DataGridViewContentAlignment.MiddleRight, wCol)

        Next

        For c As Integer = 0 To dgvFeesShedule.Columns.Count - 1
            dgvFeesShedule.Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
            dgvFeesShedule.ColumnHeadersDefaultCellStyle.Font = New Font(DefaultFont, FontStyle.Bold)
        Next
        ' The id, name and checkbox cells start read-only; fillGrid later unlocks the checkbox
        ' only on fee rows.
        For r As Integer = 0 To dgvFeesShedule.Rows.Count - 1
            dgvFeesShedule.Rows(r).Cells(cxFeesId).ReadOnly = True
            dgvFeesShedule.Rows(r).Cells(cxFees).ReadOnly = True
            dgvFeesShedule.Rows(r).Cells(cxCheckBox).ReadOnly = True
        Next


    End Sub
    ''' <summary>
    ''' Lays out the grid: one header row per installment, then one row per fee. A fee row leaves
    ''' InstallmentId empty and inherits it from the nearest header above. For example, with
    ''' installments A and B and three fees each: A goes in row 1, its fees in rows 2 to 4, B in row
    ''' 5 and its fees in rows 6 to 8.
    ''' </summary>
    Private Sub fillGrid()
        dgvFeesShedule.Columns.Clear()
        uDgdfillHeader(dgvFeesShedule, "", "InstallmentId", "FeesId", "Fees")
        uDgdSetColumnWidthAuto(dgvFeesShedule, 1, 0, 0, 2)
        getColumnGridview()

        Dim da As New SqlClient.SqlDataAdapter
        Dim wRow As Integer
        Dim wSql As String

        Dim dtInstallment As New DataTable
        Dim dtFi As New DataTable
        Dim dtFe As New DataTable
        Dim dtAmtSetting As New DataTable


        'Installment
        If ddlInstallment.SelectedValue = -9999 Then
            wSql = " SELECT InstallmentId,InstallmentName FROM Installment WHERE InstallmentId  > " & 100L & " ORDER BY SlNo"
        Else
            wSql = "SELECT InstallmentId,InstallmentName FROM Installment WHERE InstallmentId=" & ddlInstallment.SelectedValue
        End If
        dtInstallment = New DataTable
        dtInstallment = getDataTable(wSql, conMember, Nothing)

        wRow = 1
        For i = 0 To dtInstallment.Rows.Count - 1
            ' The grid grows a row at a time once the preset rows run out.
            If wRow >= dgvFeesShedule.Rows.Count Then dgvFeesShedule.Rows.Add()
            dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value = dtInstallment.Rows(i)("InstallmentId")
            dgvFeesShedule.Rows(wRow).Cells(cxFees).Value = dtInstallment.Rows(i)("InstallmentName")

            dgvFeesShedule.Rows(wRow).Cells(cxFees).Style.Font = New Font(dgvFeesShedule.Font, FontStyle.Bold)

            'Fees
            If ddlFeesCategory.SelectedValue = -9999 Then
                wSql = " SELECT DISTINCT Fees.FeesId,FeesName AS FEES,SlNo FROM Fees " & _
                        " INNER JOIN FeesAmountSetting ON Fees.FeesId=FeesAmountSetting.FeesId " & _
                        " ORDER BY SlNo "
            Else
                wSql = " SELECT DISTINCT Fees.FeesId,FeesName AS FEES,SlNo FROM Fees " & _
                       " INNER JOIN FeesAmountSetting ON Fees.FeesId=FeesAmountSetting.FeesId " & _
                       " ORDER BY SlNo "


            End If


            dtFe = New DataTable
            dtFe = getDataTable(wSql, conMember, Nothing)

            For f = 0 To dtFe.Rows.Count - 1
                wRow = wRow + 1
                If wRow >= dgvFeesShedule.Rows.Count Then dgvFeesShedule.Rows.Add()
                dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value = dtFe.Rows(f)("FeesId")
                dgvFeesShedule.Rows(wRow).Cells(cxFees).Value = dtFe.Rows(f)("Fees")

            Next
            ' Moves past the last fee row so the next installment header goes on the following
            ' row.
            wRow = wRow + 1
        Next

        ' Only fee rows, with a FeesId and no InstallmentId, get a real checkbox cell that can be
        ' edited. Header, hidden and spare rows keep a read-only cell.
        For i = 0 To dgvFeesShedule.Rows.Count - 1
            Dim wCheckBox As New DataGridViewCheckBoxCell
            If dgvFeesShedule.Rows(i).Cells(cxInstallmentId).Value = Nothing And dgvFeesShedule.Rows(i).Cells(cxFeesId).Value <> Nothing Then
                uDgdSetCell(dgvFeesShedule, cxCheckBox, i, wCheckBox)
                dgvFeesShedule.Rows(i).Cells(cxCheckBox).ReadOnly = False
            Else
                dgvFeesShedule.Rows(i).Cells(cxCheckBox).ReadOnly = True
            End If
        Next
        dgvFeesShedule.Columns(0).Width = 40

        ' Order matters: fillFeesAmount writes default amounts and clears checkDelete, then
        ' fillFeesScheduleAmt overwrites them with saved amounts and sets the flag. Swapping the
        ' two calls would show defaults and lose the flag.
        fillFeesAmount()
        fillFeesScheduleAmt()
    End Sub
    ''' <summary>
    ''' For each fee row and category column, looks up the default Amount in FeesAmountSetting using
    ''' the row's FeesId and the category id from row 0. When a default exists, the amount is shown
    ''' and the cell unlocked. Cells in non-fee rows are locked.
    ''' </summary>
    Private Sub fillFeesAmount()
        Dim wCol As Integer
        Dim wRow As Integer

        Dim dtFA As New DataTable
        For wRow = 1 To dgvFeesShedule.Rows.Count - 1
            For wCol = 4 To dgvFeesShedule.Columns.Count - 1
                If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                    'Check amt in FeesAmountSetting
                    dtFA = getDataTable("  SELECT FeesCategoryMaster.FeesCategoryId,FeesCategory,FeesId,Amount " & _
                                        " FROM FeesAmountSetting " & _
                                        " INNER JOIN FeesCategoryMaster ON FeesAmountSetting.FeesCategoryId=FeesCategoryMaster.FeesCategoryId " & _
                                        " WHERE FeesId=" & dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value & " AND FeesCategoryMaster.FeesCategoryId=" & dgvFeesShedule.Rows(0).Cells(wCol).Value, conMember, Nothing)
                    If dtFA.Rows.Count > 0 Then
                        dgvFeesShedule.Rows(wRow).Cells(wCol).Value = dtFA.Rows(0)("Amount")
                        dgvFeesShedule.Rows(wRow).Cells(wCol).ReadOnly = False
                        dgvFeesShedule.Rows(wRow).Cells(wCol).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If

                Else
                    dgvFeesShedule.Rows(wRow).Cells(wCol).ReadOnly = True
                End If
            Next

        Next
        checkDelete = False
    End Sub
    ''' <summary>
    ''' For each fee row and category column, loads the saved FeesSchedule amount for the
    ''' installment inherited from the header above. A match replaces the default, ticks the row and
    ''' sets checkDelete, which isValidDelete needs before it allows a delete.
    ''' </summary>
    Private Sub fillFeesScheduleAmt()
        Dim wInstallmentId As Long
        Dim wCol, wRow As Integer

        Dim dtFS As New DataTable
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            ' Header rows update wInstallmentId, and the fee rows below keep using it until the
            ' next header.
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value <> Nothing Then
                wInstallmentId = dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value
            End If
       
            For wCol = 4 To dgvFeesShedule.Columns.Count - 1
              
                If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                    dtFS = getDataTable(" SELECT Amount FROM FeesSchedule WHERE FeesCategoryId= " & dgvFeesShedule.Rows(0).Cells(wCol).Value & " AND FeesId=" & dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value & " AND InstallmentId=" & wInstallmentId, conMember, Nothing)

                    If dtFS.Rows.Count > 0 Then
                        dgvFeesShedule.Rows(wRow).Cells(wCol).Value = dtFS.Rows(0)("Amount")
                        dgvFeesShedule.Item(cxCheckBox, wRow).Value = True
                        checkDelete = True

                        dgvFeesShedule.Rows(wRow).Cells(wCol).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    End If
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Observer callback: the message is passed straight to initCombo to choose which combo to
    ''' reload; the other arguments are ignored.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo(wMsg)
    End Sub
    ''' <summary>
    ''' Requires at least one ticked row; otherwise it shows a message and selects the checkbox in
    ''' row 1.
    ''' </summary>
    Private Function isValidSave() As Boolean
        If isCheck() = False Then
            uMsgE("Select Fees")
            isValidSave = False
            dgvFeesShedule.Rows(1).Cells(cxCheckBox).Selected = True
            Exit Function
        End If

        isValidSave = True

    End Function
    ''' <summary>
    ''' Delete is allowed only when a row is ticked, some shown row already has a saved schedule
    ''' (checkDelete), and isValidSaveAmt finds no MemberFeesAddorLess rows for the ticked fees.
    ''' </summary>
    Private Function isValidDelete() As Boolean
        If isCheck() = False Then
            uMsgE("Select Fees")
            isValidDelete = False
            Exit Function
        End If
        If checkDelete = False Then
            uMsgE("Fees should not scheduled")
            isValidDelete = False
            dgvFeesShedule.Rows(1).Cells(cxCheckBox).Selected = True
            Exit Function
        End If
        If isValidSaveAmt() = False Then
            uMsgE("Can't delete,already set fees add or less for member")
            isValidDelete = False
            Exit Function
        End If
        
        isValidDelete = True
    End Function
    ''' <summary>
    ''' Stops at the first ticked row, so it only tells whether any row is ticked. A tick may be
    ''' stored as True, CheckState.Checked or 1, and all three count.
    ''' </summary>
    Private Function isCheck() As Boolean
        checkRowCount = 0
        Dim wCheck As DataGridViewCell
        For r As Integer = 0 To dgvFeesShedule.Rows.Count - 1
           
            wCheck = dgvFeesShedule(cxCheckBox, r)
            If (wCheck.Value = True Or wCheck.Value = CheckState.Checked Or wCheck.Value = 1) Then
                checkRowCount = checkRowCount + 1
                Exit For
            End If
        Next

        If checkRowCount = 0 Then
            isCheck = False
        Else
            isCheck = True
        End If
    End Function
    ''' <summary>
    ''' Returns False when any ticked fee row has a FeesCollection record with CancelStatus 'N' for
    ''' a member whose category matches one of the columns. The matching fee name is selected. Exit
    ''' For leaves only the column loop, so later rows are still checked and may also be selected.
    ''' </summary>
    Private Function isValidDeleteAmt() As Boolean
        Dim dtM As New DataTable
        Dim wInstallmentId As Long
        Dim wCheck As DataGridViewCell
        Dim wValid As Integer = 0
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value <> Nothing Then
                wInstallmentId = dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value
            End If
            wCheck = dgvFeesShedule(cxCheckBox, wRow)
            If (wCheck.Value = True Or wCheck.Value = CheckState.Checked Or wCheck.Value = 1) Then
                For wCol = 4 To dgvFeesShedule.Columns.Count - 1
                    If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                        Dim dtCheck As New DataTable
                        Dim wSql As String = " SELECT 1 FROM FeesCollection " & _
                                              " INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " & _
                                              " INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " & _
                                              " WHERE CancelStatus='N' AND InstallmentId = " & wInstallmentId & " AND FeesId=" & dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value & _
                                              " AND Member.FeesCategoryId= " & dgvFeesShedule.Rows(0).Cells(wCol).Value
                        dtCheck = getDataTable(wSql, conMember, Nothing)
                        If dtCheck.Rows.Count <> 0 Then
                            dgvFeesShedule.Rows(wRow).Cells(cxFees).Selected = True
                            wValid = 1
                            Exit For
                        End If

                    End If
                Next wCol
            End If
        Next wRow

        If wValid = 1 Then
            isValidDeleteAmt = False
        Else
            isValidDeleteAmt = True
        End If

    End Function
    ''' <summary>
    ''' Same scan as isValidDeleteAmt, but against MemberFeesAddorLess. A match for the row's
    ''' installment, fee and a column's member category returns False and selects that fee's name.
    ''' </summary>
    Private Function isValidSaveAmt() As Boolean
        Dim dtM As New DataTable
        Dim wInstallmentId As Long
        Dim wCheck As DataGridViewCell
        Dim wValid As Integer = 0
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value <> Nothing Then
                wInstallmentId = dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value
            End If
            wCheck = dgvFeesShedule(cxCheckBox, wRow)
            If (wCheck.Value = True Or wCheck.Value = CheckState.Checked Or wCheck.Value = 1) Then
                For wCol = 4 To dgvFeesShedule.Columns.Count - 1
                    If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                        Dim dtCheck As New DataTable
                        Dim wSql As String = "SELECT 1 FROM MemberFeesAddorLess " & _
                                             " INNER JOIN Member ON MemberFeesAddorLess.MemberId=Member.MemberId  " & _
                                             " WHERE InstallmentId=" & wInstallmentId & " AND FeesId=" & dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value & " AND Member.FeesCategoryId=" & dgvFeesShedule.Rows(0).Cells(wCol).Value
                        dtCheck = getDataTable(wSql, conMember, Nothing)
                        If dtCheck.Rows.Count <> 0 Then
                            dgvFeesShedule.Rows(wRow).Cells(cxFees).Selected = True
                            wValid = 1
                            Exit For
                        End If

                    End If
                Next
            End If
        Next

        If wValid = 1 Then
            isValidSaveAmt = False
        Else
            isValidSaveAmt = True
        End If

    End Function
    ''' <summary>
    ''' Runs in two passes inside the caller's transaction. First it deletes the FeesSchedule row
    ''' for every shown row and category column, ticked or not, so unticking a fee and saving
    ''' removes its schedule. Then it inserts one row per ticked fee row and category cell that
    ''' holds an amount. For example, two ticked fees across two categories with all four cells
    ''' filled give four inserts.
    ''' </summary>
    Private Sub save(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim wCol, wRow As Integer
        Dim dtFA As New DataTable
        Dim dtFS As New DataTable
        Dim wFeesSchedule As Double = 0

        'Delete All
        Dim wDelCheck As New Hashtable
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value <> Nothing Then
                installmentId = dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value
            End If
            ' Also taken from header and spare rows, where FeesId is empty, so those delete calls
            ' use whatever id that empty value converts to.
            feesId = dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value
            For wCol = 4 To dgvFeesShedule.Columns.Count - 1
                feesCategoryId = dgvFeesShedule.Rows(0).Cells(wCol).Value
                delete(sqlTran)
            Next

        Next
        'Save Checked 
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value <> Nothing Then
                installmentId = dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value
            End If

            Dim wCheck As DataGridViewCell = dgvFeesShedule(cxCheckBox, wRow)
            If (wCheck.Value = True Or wCheck.Value = CheckState.Checked Or wCheck.Value = 1) Then
                feesId = dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value
                For wCol = 4 To dgvFeesShedule.Columns.Count - 1
                    ' Only rows with a positive FeesId are saved, and only cells that hold an
                    ' amount.
                    If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing And dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value > 0 Then

                        If dgvFeesShedule.Rows(wRow).Cells(wCol).Value <> Nothing Then

                            feesCategoryId = dgvFeesShedule.Rows(0).Cells(wCol).Value

                            'initialize
                            Dim htFeesSchedule As New Hashtable
                            ' getNewId runs on the same transaction, so each inserted row gets its
                            ' id within this save.
                            scheduleId = getNewId("ScheduleId", "FeesSchedule", conMember, sqlTran)
                            htFeesSchedule.Add("ScheduleId", scheduleId)
                            htFeesSchedule.Add("FeesId", feesId)
                            htFeesSchedule.Add("InstallmentId", installmentId)
                            htFeesSchedule.Add("FeesCategoryId", feesCategoryId)

                            If dgvFeesShedule.Rows(wRow).Cells(wCol).Value <> Nothing Then
                                htFeesSchedule.Add("Amount", dgvFeesShedule.Rows(wRow).Cells(wCol).Value)
                            Else
                                htFeesSchedule.Add("Amount", wFeesSchedule)
                            End If

                            saveRecords("FeesSchedule", htFeesSchedule, "", conMember, sqlTran)
                        End If
                    End If
                Next
            End If
        Next wRow
    End Sub
    ''' <summary>
    ''' Deletes the FeesSchedule rows that match the installmentId, feesId and feesCategoryId
    ''' fields; the caller must set all three first. Values are passed as parameters, not
    ''' concatenated.
    ''' </summary>
    Private Sub delete(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim wDeleteStr As String
        wDeleteStr = "DELETE FROM FeesSchedule WHERE FeesCategoryId=@FeesCategoryId AND FeesId=@FeesId AND InstallmentId=@InstallmentId"
        cmd = New SqlClient.SqlCommand(wDeleteStr, conMember, sqlTran)
        cmd.Parameters.AddWithValue("@FeesCategoryId", feesCategoryId)
        cmd.Parameters.AddWithValue("@FeesId", feesId)
        cmd.Parameters.AddWithValue("@InstallmentId", installmentId)
        cmd.ExecuteNonQuery()
    End Sub

   
    ''' <summary>
    ''' Deletes schedules only for ticked fee rows, one category column at a time. It checks
    ''' isExistFeesSchedule first, and both statements share the caller's transaction.
    ''' </summary>
    Private Sub deleFeesScheduleDetails(ByVal sqlTran As Sqlclient.SqlTransaction)
        Dim wDeleteStr As String
        Dim wRow, wCol As Integer
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value <> Nothing Then
                installmentId = dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value
            End If
            Dim wCheck As DataGridViewCell = dgvFeesShedule(cxCheckBox, wRow)
            If (wCheck.Value = True Or wCheck.Value = CheckState.Checked Or wCheck.Value = 1) Then
                feesId = dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value
                For wCol = 4 To dgvFeesShedule.Columns.Count - 1
                    If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                        feesCategoryId = dgvFeesShedule.Rows(0).Cells(wCol).Value
                       
                        If isExistFeesSchedule(sqlTran) Then
                            wDeleteStr = "DELETE FROM FeesSchedule WHERE FeesCategoryId=@FeesCategoryId AND FeesId=@FeesId AND InstallmentId=@InstallmentId"
                            cmd = New SqlClient.SqlCommand(wDeleteStr, conMember, sqlTran)
                            cmd.Parameters.AddWithValue("@FeesCategoryId", feesCategoryId)
                            cmd.Parameters.AddWithValue("@FeesId", feesId)
                            cmd.Parameters.AddWithValue("@InstallmentId", installmentId)
                            cmd.ExecuteNonQuery()
                        End If
                    End If
                Next wCol

            End If
        Next
     

    End Sub
    ''' <summary>
    ''' Reads the same three shared fields as delete. ExecuteScalar returns 1 when a row matches and
    ''' Nothing when none does, and Nothing does not equal 1, so no match gives False.
    ''' </summary>
    Private Function isExistFeesSchedule(ByVal sqlTran As SqlClient.SqlTransaction) As Boolean
        Dim wStr As String
        wStr = "SELECT 1 FROM FeesSchedule WHERE FeesCategoryId=@FeesCategoryId AND FeesId=@FeesId AND InstallmentId=@InstallmentId"
        cmd = New SqlClient.SqlCommand(wStr, conMember, sqlTran)
        cmd.Parameters.AddWithValue("@FeesCategoryId", feesCategoryId)
        cmd.Parameters.AddWithValue("@FeesId", feesId)
        cmd.Parameters.AddWithValue("@InstallmentId", installmentId)

        If cmd.ExecuteScalar = 1 Then
            isExistFeesSchedule = True
        Else
            isExistFeesSchedule = False
        End If
    End Function
    ''' <summary>
    ''' Load errors are reported through errorTrap, and the cursor is reset in both paths.
    ''' </summary>
    Private Sub frmFeesShedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            init()
            ddlInstallment.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub
    ''' <summary>
    ''' F12 opens the installment master without blocking. New installments reach this combo when
    ''' update receives "&lt;Installment&gt;".
    ''' </summary>
    Private Sub ddlInstallment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInstallment.KeyDown
        If e.KeyValue = Keys.F12 Then
            frmInsatllmentMaster.Show()
            frmInsatllmentMaster.BringToFront()
        End If
    End Sub
    Private Sub ddlFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlFeesCategory.KeyDown
        If e.KeyValue = Keys.F12 Then
            ' The meaning of gMasterForm = 7 is set outside this form; the category master opens
            ' as a modal dialog.
            gMasterForm = 7
            frmFeeCategory.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' After filling the grid, the select-all box is shown and then synced with the fee rows'
    ''' ticks, so it appears checked when every saved fee is already ticked.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Try
            fillGrid()
            chkSelectAll.Visible = True
            chkSelectAll.Checked = False
            For wRow = 0 To dgvFeesShedule.Rows.Count - 1
                If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value = Nothing And dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                    chkAll()
                End If
            Next

          
            chkSelectAll.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Having a handler at all stops DataGridView from showing its default error dialog, for
    ''' example when a typed amount doesn't fit the cell.
    ''' </summary>
    Private Sub dgvFeesShedule_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvFeesShedule.DataError

    End Sub
    Dim rowCount As Integer
    ''' <summary>
    ''' Counts fee rows, those with a FeesId and no InstallmentId, into rowCount.
    ''' </summary>
    Private Sub dgvCount()
        rowCount = 0
        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value = Nothing And dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                rowCount += 1
            End If
        Next
    End Sub
   
    ''' <summary>
    ''' Acts only when the select-all box itself has focus, so when chkAll sets Checked it does not
    ''' tick or untick every fee row in return.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If Me.ActiveControl.Name = "chkSelectAll" Then
                    If chkSelectAll.Checked = True Then
                        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
                            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value = Nothing And dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                                dgvFeesShedule.Item(cxCheckBox, wRow).Value = True
                            End If
                        Next
                    Else
                        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
                            If dgvFeesShedule.Rows(wRow).Cells(cxInstallmentId).Value = Nothing And dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                                dgvFeesShedule.Item(cxCheckBox, wRow).Value = False
                            End If
                        Next
                    End If
                End If
                End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub
    ''' <summary>
    ''' Commits a pending checkbox edit first; otherwise a click that hasn't been committed would
    ''' still read the old value. The select-all box is checked only when no row with a FeesId has a
    ''' checkbox equal to False.
    ''' </summary>
    Private Sub chkAll()
        Dim chkCount As Integer = 0
        If dgvFeesShedule.IsCurrentCellDirty Then dgvFeesShedule.CommitEdit(DataGridViewDataErrorContexts.Commit)

        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                If dgvFeesShedule.Item(cxCheckBox, wRow).Value = False Then
                    chkCount = 1
                    Exit For
                End If
            End If
       

        Next
        If chkCount = 0 Then
            chkSelectAll.Checked = True
        Else
            chkSelectAll.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Fires on checkbox clicks and on other cell content, and keeps the select-all box in step
    ''' with the rows.
    ''' </summary>
    Private Sub dgvFeesShedule_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesShedule.CellContentClick
        Try

            chkAll()
           
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    
    ''' <summary>
    ''' The grid reuses its editing TextBox across cells, so both handlers are removed before being
    ''' added. Without that, each edit would attach another copy, and a keypress would be filtered
    ''' once per copy.
    ''' </summary>
    Private Sub dgvFeesShedule_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvFeesShedule.EditingControlShowing
        If dgvFeesShedule.CurrentRow.Cells(cxFeesId).Value <> Nothing Then
            Dim wTextBox As New TextBox
            wTextBox = CType(e.Control, TextBox)
            wTextBox.Name = "EditingTextBox1"
            RemoveHandler wTextBox.KeyPress, AddressOf editingTextBox_Keypress
            RemoveHandler wTextBox.TextChanged, AddressOf editingTextBox_TextChanged
           
            ' The Fees column and every amount column are limited to 15 characters and filtered as
            ' decimals; editing any column before cxFees locks that cell.
            If dgvFeesShedule.CurrentCell.ColumnIndex >= cxFees Then
                wTextBox.MaxLength = 15
                AddHandler wTextBox.KeyPress, AddressOf editingTextBox_Keypress
                AddHandler wTextBox.TextChanged, AddressOf editingTextBox_TextChanged
            Else
                dgvFeesShedule.CurrentCell.ReadOnly = True
            End If
            
        End If

    End Sub
    ''' <summary>
    ''' Passes keystrokes to decimalTextBox to filter them; any error it raises is swallowed so
    ''' typing doesn't stop.
    ''' </summary>
    Private Sub editingTextBox_Keypress(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim wGrid As DataGridView = dgvFeesShedule
            decimalTextBox(sender, False, e, 2, False)
           
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Copies the text into the cell on every change, so save reads the typed amount even if the
    ''' edit was never committed.
    ''' </summary>
    Private Sub editingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        dgvFeesShedule.CurrentCell.Value = CType(sender, TextBox).Text
    End Sub
    ''' <summary>
    ''' Validation runs before the transaction starts. isTran records whether there is a transaction
    ''' to roll back if save or commit throws. On success the grid is reloaded from the database and
    ''' "&lt;FEESSCHEDULE&gt;" is sent through MainMenu.notify.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sqlTran As SqlClient.SqlTransaction
        Dim isTran As Boolean

        Try
            If isValidSave() = True Then
                sqlTran = conMember.BeginTransaction
                isTran = True

                save(sqlTran)
                sqlTran.Commit()
                uMsgI("Fees Schedule saved")
                fillGrid()
                ddlInstallment.Focus()
                MainMenu.notify("<FEESSCHEDULE>", "", "", "")
                Me.Cursor = Cursors.Default
            End If

        Catch ex As Exception
            If isTran = True Then sqlTran.Rollback()
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Discards the grid and selections without touching the database.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            refreshForm()
            ddlInstallment.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Set by fillFeesScheduleAmt when any shown row has a saved schedule, and cleared by
    ''' refreshForm and fillFeesAmount; isValidDelete requires it.
    ''' </summary>
    Dim checkDelete As Boolean
    ''' <summary>
    ''' Same pattern as Save, with a delete confirmation after validation. Afterwards the grid is
    ''' reloaded, so the deleted rows show their defaults again, unticked.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim sqlTran As SqlClient.SqlTransaction
        Dim isTran As Boolean
        Try

            If isValidDelete() = True Then

                If uMsgBoxDelete(cnstFormCaption, "selected Fees Schedule") Then
                    sqlTran = conMember.BeginTransaction
                    isTran = True

                    deleFeesScheduleDetails(sqlTran)
                    sqlTran.Commit()
                    chkSelectAll.Checked = False
                    fillGrid()
                    ddlInstallment.Focus()
                    MainMenu.notify("<FEESSCHEDULE>", "", "", "")
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            If isTran = True Then sqlTran.Rollback()
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Changing the category rebuilds an empty grid only when the user changed it, because
    ''' initCombo also fires this event while refilling the combo. Show must be pressed again.
    ''' </summary>
    Private Sub ddlFeesCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlFeesCategory.SelectedIndexChanged
        If IsNothing(Me.ActiveControl) = False Then
            If Me.ActiveControl.Name = "ddlFeesCategory" Then
                initGrid()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same guard as the category combo: only a change made by the user clears the grid.
    ''' </summary>
    Private Sub ddlInstallment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlInstallment.SelectedIndexChanged
        If IsNothing(Me.ActiveControl) = False Then
            If Me.ActiveControl.Name = "ddlInstallment" Then
                initGrid()

            End If
        End If
    End Sub

   
    Private Sub frmFeesShedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, sender)
    End Sub

    Private Sub btnShow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnShow.KeyDown
        ' KeyValue 13 is Enter, which moves focus to the select-all box.
        If e.KeyValue = 13 Then
            chkSelectAll.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same check as chkAll: commit any pending edit, then check the select-all box only if no row
    ''' with a FeesId has a checkbox equal to False.
    ''' </summary>
    Private Sub dgvFeesShedule_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesShedule.CellDoubleClick
        Dim chkCount As Integer = 0
        If dgvFeesShedule.IsCurrentCellDirty Then dgvFeesShedule.CommitEdit(DataGridViewDataErrorContexts.Commit)

        For wRow = 0 To dgvFeesShedule.Rows.Count - 1
            If dgvFeesShedule.Rows(wRow).Cells(cxFeesId).Value <> Nothing Then
                If dgvFeesShedule.Item(cxCheckBox, wRow).Value = False Then
                    chkCount = 1
                    Exit For
                End If
            End If

        Next
        If chkCount = 0 Then
            chkSelectAll.Checked = True
        Else
            chkSelectAll.Checked = False
        End If
    End Sub
End Class
