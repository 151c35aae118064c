''' <summary>
''' Fees > "Fees Add or Less - Member": a member's additions to or reductions of scheduled fees,
''' per installment and fee, kept in MemberFeesAddorLess as a signed percentage (AmountPer) or a
''' signed flat amount (Amount), the other left NULL. Fee collection then asks the scheduled amount
''' so adjusted. Only fees scheduled for the member's fees category are offered. The grid is the
''' member's whole list: Save replaces the stored rows.
''' </summary>
Public Class frmMemberFeesAddorLess
    Implements IObserver

    Private Const cnstFormCaption As String = "Fees Add or Less - Member"

    'dgvAddorLess columns, in the order of the headers in initGrid
    Private Const cxInstId As Byte = 0, cxFeesId As Byte = 1, cxSlNo As Byte = 2, cxInstName As Byte = 3
    Private Const cxFeesName As Byte = 4, cxSchAmount As Byte = 5, cxAmountPer As Byte = 6, cxAmount As Byte = 7

    ''' <summary>
    ''' True only when the loaded member has stored rows. Delete refuses to run otherwise.
    ''' </summary>
    Private editMode As Boolean
    ''' <summary>-1 while no member is chosen.</summary>
    Private memberId As Long
    Private feesCategoryId As Long
    ''' <summary>The grid row loaded by a double-click, which Add replaces; -1 means Add appends.</summary>
    Private grdId As Integer
    ''' <summary>False while code fills the combos, so their change handlers wait.</summary>
    Private cmbLoad As Boolean

    Private Sub init()
        showTitleIcon(Me)
        ' The grid columns must exist before refreshFrm clears the grid's rows.
        initGrid()
        refreshFrm()
    End Sub

    Private Sub refreshFrm()
        uTxtClear(txtName, txtMembershipNo, txtFeesCtgy, txtSchAmount, txtAmount)
        memberId = -1
        feesCategoryId = -1
        ' The DataSources are cleared with cmbLoad False, so the SelectedIndexChanged handlers
        ' don't run against a reset member.
        cmbLoad = False
        cboInstallment.DataSource = Nothing
        cboFees.DataSource = Nothing
        cmbLoad = True
        rbtAmount.Checked = True
        dgvAddorLess.Rows.Clear()
        grdId = -1
        ' changeMode returns the mode it sets, so editMode goes back to False (new).
        editMode = changeMode(Me, cnstFormCaption, False)
        btnPopMember.Focus()
    End Sub

    Private Sub initGrid()
        dgvAddorLess.Columns.Clear()
        uDgdfillHeader(dgvAddorLess, "InstallmentId", "FeesId", "Sl.No.", "Installment", "Fees", "Scheduled", "Add/Less %", "Add/Less Amount")
        ' The zero widths hide the two id columns. They still hold the keys that Save writes and
        ' that isExistInGrid compares.
        uDgdSetColumnWidthAuto(dgvAddorLess, 0, 0, 0.6, 1.8, 1.8, 1.2, 1.1, 1.3)
        udgdColumnAlign(dgvAddorLess, DataGridViewContentAlignment.MiddleRight, cxSchAmount, cxAmountPer, cxAmount)
        ' Visible columns can't be sorted, so rows keep the order that Sl.No. numbers them in.
        udgdColumnNotSortable(dgvAddorLess, cxSlNo, cxInstName, cxFeesName, cxSchAmount, cxAmountPer, cxAmount)
    End Sub

    ''' <summary>
    ''' Fills a combo from a query on the member's fees category (and an installment, where the
    ''' query names one). It starts with nothing selected.
    ''' </summary>
    Private Sub fillCombo(ByVal cbo As ComboBox, ByVal sql As String, Optional ByVal installmentId As Long = -1)
        Dim cmd As New SqlClient.SqlCommand(sql, conMember)
        ' Both queries used here filter on the category, so @FeesCategoryId is always bound.
        ' @InstallmentId is bound only when the SQL names it.
        cmd.Parameters.AddWithValue("@FeesCategoryId", feesCategoryId)
        If sql.Contains("@InstallmentId") Then cmd.Parameters.AddWithValue("@InstallmentId", installmentId)
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        cmbLoad = False
        ' Column 0 is the value and column 1 the display text, so each query must list its id
        ' first and its name second. Other columns, such as the fees query's Amount, stay
        ' reachable through the DataRowView.
        cbo.DisplayMember = dt.Columns(1).ColumnName
        cbo.ValueMember = dt.Columns(0).ColumnName
        ' Setting DataSource can select the first item. cmbLoad is still False, so neither that
        ' nor the reset to -1 below triggers the handlers, and the user must pick.
        cbo.DataSource = dt
        cbo.SelectedIndex = -1
        cmbLoad = True
    End Sub

    ''' <summary>The installments that have a schedule for the member's fees category.</summary>
    Private Sub initInstallment()
        ' The IN subquery keeps only installments with at least one scheduled fee for the
        ' category.
        fillCombo(cboInstallment, "SELECT InstallmentId, InstallmentName FROM Installment WHERE InstallmentId IN " &
                  "(SELECT InstallmentId FROM FeesSchedule WHERE FeesCategoryId=@FeesCategoryId) ORDER BY SlNo, InstallmentName")
        ' The fees list depends on the installment, which now has no selection, so it is emptied
        ' as well.
        cboFees.DataSource = Nothing
        txtSchAmount.Clear()
    End Sub

    ''' <summary>
    ''' Shows frmSelect modally over Member, filtered by strWhere. Callers then read the choice from
    ''' gSelectReturnId and treat -1 as none.
    ''' </summary>
    Private Sub selectMember(ByVal strWhere As String)
        With frmSelect
            .LoadSelectDet("MemberId", "MembershipNo", "MemberName", "PermanentAdress", "''", "''", "''", "''", "''", "''", "''")
            .currTable = "Member"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 46
            .currTop = Me.Location.Y + 192
            .currConn = conMember
            .currWhere = strWhere
            .currFormHW(245, 600)
            .currCapName1 = "Membership No."
            .currCapName2 = "Name"
            .currCapName3 = "Permanent Address"
            .currColWidth(1.5, 3, 3)
            .currCols = 3
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Loads the member and the stored rows; edit mode when there are any. A member without a
    ''' fees category has no schedule, so nothing is loaded.
    ''' </summary>
    Private Sub loadMember(ByVal membId As Long)
        ' refreshFrm runs first, so a member who fails the check below leaves the form empty
        ' instead of showing the previous member.
        refreshFrm()
        ' The INNER JOIN returns no row when the member's FeesCategoryId matches no category. That
        ' is how the check below detects a missing category.
        Dim cmd As New SqlClient.SqlCommand("SELECT MemberName, MembershipNo, FeesCategory, M.FeesCategoryId FROM Member AS M " &
                                            "INNER JOIN FeesCategoryMaster AS FC ON M.FeesCategoryId=FC.FeesCategoryId WHERE MemberId=@MemberId", conMember)
        cmd.Parameters.AddWithValue("@MemberId", membId)
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        If dt.Rows.Count = 0 Then
            uMsgE("Set a Fees Category for the member first")
            Exit Sub
        End If
        ' memberId is set only after the check passes. On failure it stays -1, and isAddable and
        ' isSavable refuse.
        memberId = membId
        txtName.Text = dt.Rows(0)("MemberName").ToString
        txtMembershipNo.Text = dt.Rows(0)("MembershipNo").ToString
        txtFeesCtgy.Text = dt.Rows(0)("FeesCategory").ToString
        ' feesCategoryId must be set before initInstallment, whose query binds it.
        feesCategoryId = dt.Rows(0)("FeesCategoryId")
        initInstallment()

        ' A row whose schedule is gone (say, after a change of category) still shows, so it can be
        ' removed.
        cmd = New SqlClient.SqlCommand("SELECT MFA.InstallmentId, MFA.FeesId, InstallmentName, FeesName, FS.Amount AS SchAmount, AmountPer, MFA.Amount " &
                                       "FROM MemberFeesAddorLess AS MFA INNER JOIN Installment AS I ON MFA.InstallmentId=I.InstallmentId " &
                                       "INNER JOIN Fees AS F ON MFA.FeesId=F.FeesId LEFT JOIN FeesSchedule AS FS ON FS.FeesCategoryId=@FeesCategoryId " &
                                       "AND FS.InstallmentId=MFA.InstallmentId AND FS.FeesId=MFA.FeesId WHERE MFA.MemberId=@MemberId ORDER BY I.SlNo, F.SlNo", conMember)
        ' Using the current category means SchAmount shows today's schedule, or DBNull where none
        ' exists.
        cmd.Parameters.AddWithValue("@FeesCategoryId", feesCategoryId)
        cmd.Parameters.AddWithValue("@MemberId", memberId)
        dt = New DataTable
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        For Each row As DataRow In dt.Rows
            ' Sl.No. is the running count, 1 for the first row, the same numbering that Delete
            ' restores.
            dgvAddorLess.Rows.Add(row("InstallmentId"), row("FeesId"), dgvAddorLess.Rows.Count + 1, row("InstallmentName"), row("FeesName"),
                                  row("SchAmount"), row("AmountPer"), row("Amount"))
        Next
        ' Edit mode depends on whether stored rows exist, not on whether the member came through
        ' Edit.
        If dt.Rows.Count > 0 Then editMode = changeMode(Me, cnstFormCaption, True)
        cboInstallment.Focus()
    End Sub

#Region "Add"
    ''' <summary>The scheduled amount with the typed addition or reduction applied.</summary>
    Private Function netAmount() As Decimal
        ' Val reads the text. Example: scheduled 1000 with percent -10 gives 1000 + 1000*-10/100 =
        ' 900. A flat -1500 gives -500, which isAddable rejects.
        Dim sch As Decimal = Val(txtSchAmount.Text)
        If rbtPercent.Checked Then Return sch + sch * Val(txtAmount.Text) / 100
        Return sch + Val(txtAmount.Text)
    End Function

    Private Function isExistInGrid() As Boolean
        ' Skips the row being edited (grdId), so saving it back with the same installment and fee
        ' is not a duplicate. With grdId at -1 no row is skipped.
        For i As Integer = 0 To dgvAddorLess.Rows.Count - 1
            If i <> grdId AndAlso dgvAddorLess(cxInstId, i).Value = cboInstallment.SelectedValue _
                AndAlso dgvAddorLess(cxFeesId, i).Value = cboFees.SelectedValue Then Return True
        Next
        Return False
    End Function

    Private Function isAddable() As Boolean
        If memberId = -1 Then
            uMsgE("Select member")
            btnPopMember.Focus()
        ElseIf cboInstallment.SelectedIndex = -1 Then
            uMsgE("Select Installment")
            cboInstallment.Focus()
        ElseIf cboFees.SelectedIndex = -1 Then
            uMsgE("Select Fees")
            cboFees.Focus()
        ElseIf String.IsNullOrWhiteSpace(txtAmount.Text) Then
            uMsgE(If(rbtPercent.Checked, "Enter Percentage", "Enter Amount"))
            txtAmount.Focus()
        ElseIf Val(txtAmount.Text) = 0 Then
            uMsgE("Amount should not be zero")
            txtAmount.Focus()
        ElseIf netAmount() < 0 Then
            uMsgE("Less should not exceed the scheduled amount")
            txtAmount.Focus()
        ElseIf isExistInGrid() Then
            uMsgE("Already added")
            cboInstallment.Focus()
        Else
            Return True
        End If
        Return False
    End Function

    Private Sub addToGrid()
        Dim idx As Integer = grdId
        ' With grdId at -1 a new row is appended. Otherwise the loaded row is overwritten in place
        ' and keeps its position, so idx+1 is still its Sl.No.
        If idx = -1 Then idx = dgvAddorLess.Rows.Add()
        dgvAddorLess(cxInstId, idx).Value = cboInstallment.SelectedValue
        dgvAddorLess(cxFeesId, idx).Value = cboFees.SelectedValue
        dgvAddorLess(cxSlNo, idx).Value = idx + 1
        dgvAddorLess(cxInstName, idx).Value = cboInstallment.Text
        dgvAddorLess(cxFeesName, idx).Value = cboFees.Text
        dgvAddorLess(cxSchAmount, idx).Value = txtSchAmount.Text
        ' Exactly one of the two cells gets a number and the other DBNull, matching the stored
        ' rule that the unused column is NULL.
        dgvAddorLess(cxAmountPer, idx).Value = If(rbtPercent.Checked, CObj(Val(txtAmount.Text)), DBNull.Value)
        dgvAddorLess(cxAmount, idx).Value = If(rbtPercent.Checked, DBNull.Value, CObj(Val(txtAmount.Text)))
    End Sub

    ''' <summary>
    ''' Clears only the entry fields, keeping the member and the grid. grdId returns to -1, so the
    ''' next Add appends.
    ''' </summary>
    Private Sub refreshAdd()
        grdId = -1
        cboInstallment.SelectedIndex = -1
        cboFees.DataSource = Nothing
        txtSchAmount.Clear()
        txtAmount.Clear()
        rbtAmount.Checked = True
    End Sub
#End Region

#Region "Save / Delete"
    Private Function isSavable() As Boolean
        If memberId = -1 Then
            uMsgE("Select member")
            btnPopMember.Focus()
            Return False
        ElseIf dgvAddorLess.Rows.Count = 0 Then
            uMsgE("Add Fees")
            cboInstallment.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' sqlTran is Nothing when Delete calls this and is Save's transaction when Save does.
    ''' </summary>
    Private Sub delete(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim cmd As New SqlClient.SqlCommand("DELETE FROM MemberFeesAddorLess WHERE MemberId=@MemberId", conMember, sqlTran)
        cmd.Parameters.AddWithValue("@MemberId", memberId)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub save(ByVal sqlTran As SqlClient.SqlTransaction)
        ' Delete-then-insert inside the caller's transaction means a failure on any row rolls back
        ' to the previous stored list.
        delete(sqlTran)
        For i As Integer = 0 To dgvAddorLess.Rows.Count - 1
            Dim cmd As New SqlClient.SqlCommand("INSERT INTO MemberFeesAddorLess(MemberId, InstallmentId, FeesId, AmountPer, Amount) " &
                                                "VALUES(@MemberId, @InstallmentId, @FeesId, @AmountPer, @Amount)", conMember, sqlTran)
            cmd.Parameters.AddWithValue("@MemberId", memberId)
            cmd.Parameters.AddWithValue("@InstallmentId", dgvAddorLess(cxInstId, i).Value)
            cmd.Parameters.AddWithValue("@FeesId", dgvAddorLess(cxFeesId, i).Value)
            ' If() turns a Nothing cell into DBNull. A DBNull cell passes unchanged, so the unused
            ' column of each row is stored as NULL.
            cmd.Parameters.Add("@AmountPer", SqlDbType.Decimal).Value = If(dgvAddorLess(cxAmountPer, i).Value, DBNull.Value)
            cmd.Parameters.Add("@Amount", SqlDbType.Decimal).Value = If(dgvAddorLess(cxAmount, i).Value, DBNull.Value)
            cmd.ExecuteNonQuery()
        Next
    End Sub
#End Region

#Region "Events"
    Private Sub frmMemberFeesAddorLess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        Try
            ' A changed schedule, installment or fee changes what can be picked.
            If memberId <> -1 And (wMsg = "<FEESSCHEDULE>" Or wMsg = "<Installment>" Or wMsg = "<FEES>") Then initInstallment()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnPopMember_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            ' "1=1" lists every member.
            selectMember("1=1")
            If gSelectReturnId <> -1 Then loadMember(gSelectReturnId)
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' Only members that already have stored rows are offered.
            selectMember("MemberId IN (SELECT DISTINCT MemberId FROM MemberFeesAddorLess)")
            If gSelectReturnId <> -1 Then loadMember(gSelectReturnId)
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboInstallment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstallment.SelectedIndexChanged
        Try
            ' Skipped while fillCombo or refreshFrm rebinds the combos.
            If Not cmbLoad Then Exit Sub
            txtSchAmount.Clear()
            If cboInstallment.SelectedIndex = -1 Then
                cboFees.DataSource = Nothing
            Else
                ' The Amount column is not displayed, but it stays in each DataRowView, where
                ' cboFees_SelectedIndexChanged reads the scheduled amount.
                fillCombo(cboFees, "SELECT F.FeesId, F.FeesName, FS.Amount FROM FeesSchedule AS FS INNER JOIN Fees AS F ON F.FeesId=FS.FeesId " &
                          "WHERE FS.FeesCategoryId=@FeesCategoryId AND FS.InstallmentId=@InstallmentId ORDER BY F.SlNo, F.FeesName", cboInstallment.SelectedValue)
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboFees_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFees.SelectedIndexChanged
        Try
            If Not cmbLoad Then Exit Sub
            If cboFees.SelectedIndex = -1 Then
                txtSchAmount.Clear()
            Else
                txtSchAmount.Text = CType(cboFees.SelectedItem, DataRowView)("Amount").ToString
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If isAddable() Then
                addToGrid()
                refreshAdd()
                cboInstallment.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvAddorLess_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAddorLess.CellDoubleClick
        Try
            ' A header double-click has row index -1.
            If e.RowIndex < 0 Then Exit Sub
            ' The installment goes first: choosing it refills the fees list the fee is picked from.
            cboInstallment.SelectedValue = dgvAddorLess(cxInstId, e.RowIndex).Value
            cboFees.SelectedValue = dgvAddorLess(cxFeesId, e.RowIndex).Value
            ' A row counts as a percentage only when its AmountPer cell holds a value. Both DBNull
            ' and Nothing mean a flat amount.
            rbtPercent.Checked = Not IsDBNull(dgvAddorLess(cxAmountPer, e.RowIndex).Value) And dgvAddorLess(cxAmountPer, e.RowIndex).Value IsNot Nothing
            rbtAmount.Checked = Not rbtPercent.Checked
            txtAmount.Text = If(rbtPercent.Checked, dgvAddorLess(cxAmountPer, e.RowIndex).Value, dgvAddorLess(cxAmount, e.RowIndex).Value).ToString
            ' grdId is set last, so the next Add overwrites this row instead of appending.
            grdId = e.RowIndex
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvAddorLess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvAddorLess.KeyDown
        Try
            ' Delete takes the current row off the list; Save then stores the list without it.
            If e.KeyCode = Keys.Delete AndAlso dgvAddorLess.CurrentRow IsNot Nothing Then
                ' Remaining rows are renumbered from 1 so Sl.No. stays continuous.
                dgvAddorLess.Rows.Remove(dgvAddorLess.CurrentRow)
                For i As Integer = 0 To dgvAddorLess.Rows.Count - 1
                    dgvAddorLess(cxSlNo, i).Value = i + 1
                Next
                ' Any pending edit is dropped, since grdId could now point at a shifted or removed
                ' row.
                refreshAdd()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        Try
            ' Digits with up to 2 decimals; a leading minus makes it a reduction.
            decimalTextBox(sender, False, e, 2, True)
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' sqlTran is reset to Nothing after Commit, so the Catch rolls back only an uncommitted
        ' transaction, for example when save throws.
        Dim sqlTran As SqlClient.SqlTransaction = Nothing
        Try
            If isSavable() Then
                Cursor = Cursors.WaitCursor
                sqlTran = conMember.BeginTransaction()
                save(sqlTran)
                sqlTran.Commit()
                sqlTran = Nothing
                refreshFrm()
                Cursor = Cursors.Default
                ' Observers listening for "<FEESADDORLESS>" are told the stored rows changed.
                MainMenu.notify("<FEESADDORLESS>", "", "", "")
            End If
        Catch ex As Exception
            If sqlTran IsNot Nothing Then sqlTran.Rollback()
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If Not editMode Then
                uMsgD("in 'New' Mode")
            ElseIf uMsgBoxDelete(cnstFormCaption, "all fees add or less of " & txtName.Text) Then
                ' One statement removes all of the member's stored rows, so no transaction is
                ' opened.
                delete(Nothing)
                refreshFrm()
                MainMenu.notify("<FEESADDORLESS>", "", "", "")
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmMemberFeesAddorLess_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub
#End Region

End Class
