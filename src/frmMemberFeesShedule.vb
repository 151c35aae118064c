''' <summary>
''' Keeps a list of additional fees for each member, where each grid row pairs an installment and a
''' fee with an amount. A member is picked through the shared frmSelect dialog, and the choice comes
''' back in gSelectReturnId; the form then loads that member's details and any stored rows into the
''' grid. The user fills the installment combo, the fee combo and the amount box, and Add writes
''' them into the next empty grid row or into the row picked by double-click, which grdId tracks.
''' Save replaces the member's stored rows with the grid contents inside one transaction, and Delete
''' removes all of them. Both then reset the form and notify the main menu.
''' </summary>
Public Class frmMemberFeesShedule

    ''' <summary>
    ''' Stays -1 until a member has been picked and loaded, and isSavable refuses to save while it
    ''' is -1. The button handlers set it only after refreshFrm has run, because refreshFrm resets
    ''' it.
    ''' </summary>
    Dim memberId As Long
    ''' <summary>
    ''' Index of the grid row being edited after a double-click, or -1 when Add should fill the next
    ''' empty row. It is reset to -1 after each Add and when a filled row is deleted with the Delete
    ''' key.
    ''' </summary>
    Dim grdId As Integer

#Region "Columns in dgdGrid"
    ''' <summary>
    ''' Column indexes in the same order as the headers passed in initGrid, where the two id columns
    ''' get a width factor of 0.
    ''' </summary>
    Private Const cxInstId As Byte = 0
    Private Const cxFeesId As Byte = 1
    Private Const cxSlNo As Byte = 2
    Private Const cxInstName As Byte = 3
    Private Const cxFeesName As Byte = 4
    Private Const cxAmount As Byte = 5
#End Region
    ''' <summary>
    ''' Holds the result of changeMode. isDeletable refuses to delete unless it is true, and it is
    ''' set with the True flag only when loadFeesShedule finds stored rows.
    ''' </summary>
    Dim editMode As Boolean

#Region "Constants"
    Const cnstFormCaption As String = "Fees Schedule - Member"
#End Region

#Region "Initialization"
    Private Sub init()
        initForm()
    End Sub

    Private Sub initForm()
        initCombo()
        initGrid()
        ' Must run after initGrid, because it adds the blank rows to the columns that initGrid
        ' creates.
        refreshFrm()
        Call showTitleIcon(Me)
    End Sub
#End Region

    ''' <summary>
    ''' Gates cboInstallment_SelectedIndexChanged. initCombo fills the installment combo before
    ''' refreshFrm first sets this to 1, so the fee list is not reloaded while that initial fill
    ''' runs.
    ''' </summary>
    Dim cmbLoad As Integer

#Region "Combo"
    Private Sub initCombo()
        Call ucboFillBySort("InstallmentId", "InstallmentName", "Installment", cboInstallment, conMember)
    End Sub
#End Region

    Private Sub refreshFrm()
        Call uTxtClear(txtName, txtMembershipNo, txtFeesCtgy, txtAmount)

        cboFees.SelectedIndex = -1
        cboInstallment.SelectedIndex = -1

        memberId = -1
        dgvFeesAmount.Rows.Clear()
        ' Starts with nine blank rows that are filled from the top. Code adds more rows whenever a
        ' target index reaches the row count, as in btnAdd_Click and loadFeesShedule.
        dgvFeesAmount.Rows.Add(9)
        dgvFeesAmount.Rows(0).Selected = False
        ' Called without the True flag that loadFeesShedule passes, and its result becomes
        ' editMode.
        editMode = changeMode(Me, cnstFormCaption)
        cmbLoad = 1
        grdId = -1
        btnPopMember.Focus()
    End Sub

#Region "Grid"
    Private Sub initGrid()

        dgvFeesAmount.Columns.Clear()
        dgvFeesAmount.RowHeadersVisible = False
        ' Users cannot add rows, so rows are added only by code. Row deletion is allowed, and the
        ' KeyDown handler tops the grid back up with a blank row.
        dgvFeesAmount.AllowUserToAddRows = False
        dgvFeesAmount.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvFeesAmount.AllowUserToResizeRows = False
        dgvFeesAmount.AllowUserToResizeColumns = False
        dgvFeesAmount.AllowUserToDeleteRows = True

        Call uDgdfillHeader(dgvFeesAmount, New String() {"InstallmentId", "FeesId", "Sl.No.", "Installment", "Fees", "Amount"})
        Call uDgdSetColumnWidthAuto(dgvFeesAmount, New Double() {0, 0, 0.7, 2, 2, 2})
        Call udgdColumnAlign(dgvFeesAmount, DataGridViewContentAlignment.MiddleLeft, New Integer() {cxSlNo, cxInstName, cxFeesName})
        Call udgdColumnAlign(dgvFeesAmount, DataGridViewContentAlignment.MiddleRight, New Integer() {cxAmount})
        dgvFeesAmount.ColumnHeadersDefaultCellStyle.Font = New Font("Tahoma", 8.25, FontStyle.Bold)
        dgvFeesAmount.AllowUserToResizeRows = False

        Call udgdColumnNotSortable(dgvFeesAmount, New Integer() {cxSlNo, cxInstName, cxFeesName, cxAmount})
    End Sub
#End Region


    ''' <summary>
    ''' Counts the rows whose hidden InstallmentId cell is not blank. Callers use the count as an
    ''' index bound, so they expect the filled rows to run without gaps from row 0. For example,
    ''' rows 0 to 2 filled and 6 blank gives 3, and Add then writes to row 3.
    ''' </summary>
    Private Function rowCount()
        Dim cnt As Integer
        For i = 0 To dgvFeesAmount.RowCount - 1
            If Not String.IsNullOrWhiteSpace(dgvFeesAmount(cxInstId, i).Value) Then
                cnt = cnt + 1
            End If
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' Reports whether another filled row already holds the same installment and fee pair. Skipping
    ''' row grdId lets a row being edited keep its own pair without being flagged as a duplicate.
    ''' </summary>
    Private Function isExistInGrid()
        For i = 0 To rowCount() - 1
            If Not i = grdId AndAlso dgvFeesAmount(cxInstId, i).Value = cboInstallment.SelectedValue _
            And dgvFeesAmount(cxFeesId, i).Value = cboFees.SelectedValue Then
                Return (True)
            End If
        Next
        Return (False)
    End Function

    ''' <summary>
    ''' Opens the selection dialog over all members, sorted by name. The caller then reads
    ''' gSelectReturnId and treats -1 as no choice.
    ''' </summary>
    Private Sub editMember()
        With frmSelect
            .LoadSelectDet("MemberId", "MembershipNo", "MemberName", "PermanentAdress", "''", "''", "''", "''", "''", "''", "''")
            .currTable = "Member"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 46
            .currTop = Me.Location.Y + 192
            .currConn = conMember
            .currWhere = "1=1"
            .currFormHW(245, 600)
            .currCapName1 = "Membership No."
            .currCapName2 = "Name"
            .currCapName3 = "Permanent Address"
            .currColWidth(1.5, 3, 3)
            .currCols = 3
            .ShowDialog()
        End With
    End Sub

    Private Sub loadMember(ByVal membId As Long)
        Dim strselect As String
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()
        Dim dt As DataTable = New DataTable()

        ' The inner join to FeesCategoryMaster supplies the category name. A member with no
        ' matching category returns no row, so the text boxes stay as refreshFrm cleared them.
        strselect = "SELECT MemberName,MembershipNo,FeesCategory,M.FeesCategoryId FROM Member AS M INNER JOIN FeesCategoryMaster AS FC ON M.FeesCategoryId=FC.FeesCategoryId WHERE MemberId=" & membId

        cmd = New SqlClient.SqlCommand(strselect, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)

        If Not dt.Rows.Count = 0 Then
            txtName.Text = dt.Rows(0)("MemberName")
            txtMembershipNo.Text = dt.Rows(0)("MembershipNo").ToString()
            txtFeesCtgy.Text = dt.Rows(0)("FeesCategory")
        End If


    End Sub


    ''' <summary>
    ''' Uses the same dialog as editMember, but the where clause limits it to members that already
    ''' have rows in MemberFeesAdditional.
    ''' </summary>
    Private Sub editFeesShedule()
        With frmSelect
            .LoadSelectDet("MemberId", "MembershipNo", "MemberName", "PermanentAdress", "''", "''", "''", "''", "''", "''", "''")
            .currTable = "Member"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 46
            .currTop = Me.Location.Y + 192
            .currConn = conMember
            .currWhere = "MemberId IN (SELECT DISTINCT MemberId FROM MemberFeesAdditional)"
            .currFormHW(245, 600)
            .currCapName1 = "Membership No."
            .currCapName2 = "Name"
            .currCapName3 = "Permanent Address"
            .currColWidth(1.5, 3, 3)
            .currCols = 3
            .ShowDialog()
        End With
    End Sub

    Private Sub loadFeesShedule(ByVal membId As Long)
        Dim strselect As String
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter()
        Dim dt As DataTable = New DataTable()

        ' Because of the inner joins, a stored row whose installment, fee or member category is
        ' absent from those tables is not loaded.
        strselect = "SELECT MFA.MemberId,MembershipNo,MemberName,FeesCategory,InstallmentName,FeesName,MFA.InstallmentId,MFA.FeesId,Amount " _
                  & "FROM MemberFeesAdditional AS MFA INNER JOIN Member AS M ON M.MemberId=MFA.MemberId" _
                  & " INNER JOIN Installment AS I ON MFA.InstallmentId=I.InstallmentId" _
                  & " INNER JOIN Fees AS F ON F.FeesId=MFA.FeesId" _
                  & " INNER JOIN FeesCategoryMaster AS FCM ON FCM.FeesCategoryId=M.FeesCategoryId" _
                  & " WHERE MFA.MemberId=" & membId

        cmd = New SqlClient.SqlCommand(strselect, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)

        If Not dt.Rows.Count = 0 Then

            ' Edit mode is entered only when stored rows exist. A member with none stays in new
            ' mode, where Delete is refused.
            editMode = changeMode(Me, cnstFormCaption, True)

            txtName.Text = dt.Rows(0)("MemberName")
            txtMembershipNo.Text = dt.Rows(0)("MembershipNo").ToString()
            txtFeesCtgy.Text = dt.Rows(0)("FeesCategory")

            For i = 0 To dt.Rows.Count - 1
                ' After refreshFrm the grid holds nine rows. When the tenth stored row arrives, i
                ' equals the row count and a row is appended before the cells are written.
                If i = dgvFeesAmount.Rows.Count Then
                    dgvFeesAmount.Rows.Add()
                End If
                dgvFeesAmount(cxSlNo, i).Value = i + 1
                dgvFeesAmount(cxInstId, i).Value = dt.Rows(i)("InstallmentId")
                dgvFeesAmount(cxFeesId, i).Value = dt.Rows(i)("FeesId")

                dgvFeesAmount(cxInstName, i).Value = dt.Rows(i)("InstallmentName")
                dgvFeesAmount(cxFeesName, i).Value = dt.Rows(i)("FeesName")
                dgvFeesAmount(cxAmount, i).Value = dt.Rows(i)("Amount")
            Next
        End If


    End Sub


#Region "Add"

    ''' <summary>
    ''' Clears only the entry controls after an Add, leaving the member and the grid untouched.
    ''' </summary>
    Private Sub refreshAdd()
        cboInstallment.SelectedIndex = -1
        cboFees.SelectedIndex = -1
        txtAmount.Clear()
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, each focusing the control to correct. Val
    ''' returns 0 for text that does not begin with a number, so such text fails the zero check.
    ''' </summary>
    Private Function isAddable()

        If cboInstallment.SelectedIndex = -1 Then
            uMsgE("Select Installment")
            cboInstallment.Focus()
            Return (False)
        ElseIf cboFees.SelectedIndex = -1 Then
            uMsgE("Select Fees")
            cboFees.Focus()
            Return (False)
        ElseIf String.IsNullOrWhiteSpace(txtAmount.Text) Then
            uMsgE("Enter Amount")
            txtAmount.Focus()
            Return (False)
        ElseIf Val(txtAmount.Text) = 0 Then
            uMsgE("Amount should not be zero")
            txtAmount.Focus()
            Return (False)
        ElseIf isExistInGrid() Then
            uMsgE("Already added")
            cboInstallment.Focus()
            Return (False)
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Writes the ids into the hidden columns and the combo texts into the visible ones. The amount
    ''' is stored as the typed text, and the serial numbers are then rebuilt.
    ''' </summary>
    Private Sub addToGrid(ByVal idx As Integer)
        dgvFeesAmount(cxInstId, idx).Value = cboInstallment.SelectedValue
        dgvFeesAmount(cxFeesId, idx).Value = cboFees.SelectedValue

        dgvFeesAmount(cxInstName, idx).Value = cboInstallment.Text
        dgvFeesAmount(cxFeesName, idx).Value = cboFees.Text
        dgvFeesAmount(cxAmount, idx).Value = txtAmount.Text
        addSlNo()
    End Sub

    ''' <summary>
    ''' Numbers each filled row by its position plus one and leaves blank rows alone. Because it
    ''' also runs on every selection change, the numbers follow the rows after a deletion. For
    ''' example, deleting row 0 of three makes the former third row show 2.
    ''' </summary>
    Private Sub addSlNo()
        For i = 0 To dgvFeesAmount.RowCount - 1
            If Not String.IsNullOrWhiteSpace(dgvFeesAmount(cxInstId, i).Value) Then
                dgvFeesAmount(cxSlNo, i).Value = i + 1
            End If

        Next
    End Sub

#End Region


    Private Sub rowUnselect()
        For i = 0 To dgvFeesAmount.RowCount - 1
            dgvFeesAmount.Rows(i).Selected = False
        Next

    End Sub

#Region "SAVE"

    Private Function isSavable()
        If memberId = -1 Then
            uMsgE("Select member")
            btnPopMember.Focus()
            Return (False)
        ElseIf rowCount() = 0 Then
            uMsgE("Schedule Fees")
            cboInstallment.Focus()
            Return (False)
        End If
        Return (True)
    End Function


    ''' <summary>
    ''' Besides requiring edit mode, it asks the user to confirm deleting every fee scheduled to the
    ''' loaded member.
    ''' </summary>
    Private Function isDeletable()
        If Not editMode Then
            uMsgE("Deletion is not possible in New mode")
            Return False
        ElseIf Not uMsgBoxDelete(cnstFormCaption, "all fees scheduled to " & txtName.Text) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Removes every MemberFeesAdditional row of the current member. sqlTran is Nothing when
    ''' btnDelete_Click calls it and is the open transaction when save calls it.
    ''' </summary>
    Private Sub delete(Optional ByVal sqlTran As SqlClient.SqlTransaction = Nothing)
        Call deleteRecords("MemberFeesAdditional", "MemberId=" & memberId, conMember, sqlTran)
    End Sub

    ''' <summary>
    ''' The grid is the member's whole list. The stored rows are deleted first, then each filled row
    ''' is inserted again, all in the caller's transaction.
    ''' </summary>
    Private Sub save(ByVal sqlTran As SqlClient.SqlTransaction)
        Dim ht As New Hashtable
        delete(sqlTran)
        ' The loop runs to rowCount, so it relies on the filled rows starting at row 0 without
        ' gaps.
        For i = 0 To rowCount() - 1
            ' The hashtable is reused for each row, and Hashtable.Add throws on a key that already
            ' exists, so it must be cleared first.
            ht.Clear()
            ht.Add("MemberId", memberId)
            ht.Add("InstallmentId", dgvFeesAmount(cxInstId, i).Value)
            ht.Add("FeesId", dgvFeesAmount(cxFeesId, i).Value)
            ht.Add("Amount", dgvFeesAmount(cxAmount, i).Value)
            Call saveRecords("MemberFeesAdditional", ht, "", conMember, sqlTran)
        Next

    End Sub

    Private Sub frmMemberFeesShedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call init()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim trn As SqlClient.SqlTransaction
        ' Marks whether a rollback is needed. It is set right after BeginTransaction and cleared
        ' after Commit, so an error before the transaction starts or after the commit does not
        ' roll back.
        Dim IsTrnOpen As Boolean
        Try
            If isSavable() Then
                trn = conMember.BeginTransaction
                IsTrnOpen = True
                Call save(trn)
                trn.Commit()
                IsTrnOpen = False

                Call refreshFrm()
                My.Forms.MainMenu.notify("<MemberFeesSchedule>")
            End If
        Catch ex As Exception
            If IsTrnOpen Then trn.Rollback()
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region


#Region "BUTTONS"
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnEdit.Click
        Try
            Cursor = Cursors.WaitCursor
            Call editFeesShedule()
            ' A value of -1 means nothing was picked, so the form is left as it was.
            If gSelectReturnId <> -1 Then
                ' refreshFrm resets memberId, so memberId is assigned only after the load.
                Call refreshFrm()
                Call loadFeesShedule(gSelectReturnId)
                memberId = gSelectReturnId
                cboInstallment.Focus()
            End If
            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnDelete.Click
        Try
            If isDeletable() Then
                Call delete()
                Call refreshFrm()
                My.Forms.MainMenu.notify("<MemberFeesSchedule>")
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Try
            Call refreshFrm()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnPopMember.Click
        Try
            Cursor = Cursors.WaitCursor
            Call editMember()
            If gSelectReturnId <> -1 Then
                Call refreshFrm()
                Call loadMember(gSelectReturnId)
                ' The stored schedule is loaded as well, so picking a member who already has rows
                ' puts the form into edit mode.
                Call loadFeesShedule(gSelectReturnId)
                memberId = gSelectReturnId
                cboInstallment.Focus()
            End If
            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region

    Private Sub cboInstallment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstallment.SelectedIndexChanged
        Try
            If cmbLoad = 1 Then
                Dim strWhere As String
                Dim instId As Long = cboInstallment.SelectedValue
                ' An instId of 0 uses the filter FeesId = -1 instead of the installment's fees.
                ' Otherwise the list holds fees with type "G" (passed through strSQL) that are not
                ' already in FeesSchedule for this installment.
                If instId = 0 Then
                    strWhere = "Fees WHERE FeesId =" & -1
                Else
                    strWhere = "Fees WHERE FeesId NOT IN (SELECT FeesId FROM FeesSchedule WHERE InstallmentId=" & instId & ")" _
                    & " AND FeesType = " & strSQL("G")
                End If
                Call ucboFillBySort("FeesId", "FeesName", strWhere, cboFees, conMember)
            End If

        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnAdd.Click
        Try
            If isAddable() Then
                Dim gridIdx As Integer
                ' With no row under edit, the target is the first empty row, found by rowCount.
                ' Otherwise the edited row is overwritten in place.
                If grdId = -1 Then
                    gridIdx = rowCount()
                Else
                    gridIdx = grdId
                End If

                ' For example, with all nine rows filled, rowCount is 9, which equals RowCount, so
                ' a tenth row is appended before writing.
                If gridIdx = dgvFeesAmount.RowCount Then
                    dgvFeesAmount.Rows.Add()
                End If

                Call addToGrid(gridIdx)
                grdId = -1
                refreshAdd()
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvFeesAmount_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesAmount.CellDoubleClick
        Try
            ' Only filled rows can be picked. Setting cboInstallment first raises its change
            ' event, which refills cboFees, so the fee must be selected after it.
            If Not String.IsNullOrWhiteSpace(dgvFeesAmount(cxInstId, dgvFeesAmount.CurrentRow.Index).Value) Then
                grdId = dgvFeesAmount.CurrentRow.Index
                cboInstallment.SelectedValue = dgvFeesAmount(cxInstId, grdId).Value
                cboFees.SelectedValue = dgvFeesAmount(cxFeesId, grdId).Value
                txtAmount.Text = dgvFeesAmount(cxAmount, grdId).Value
            End If

        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvFeesAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvFeesAmount.KeyDown
        Try
            If e.KeyValue = Keys.Delete Then
                ' Pressing Delete on a blank row is suppressed, so the blank rows stay. On a
                ' filled row, the grid's own deletion runs after this handler, so the row count
                ' here still includes that row. Adding one while the count is at most 9 keeps at
                ' least nine rows afterwards. For example, 9 rows plus 1 gives 10, and the
                ' deletion brings it back to 9.
                If String.IsNullOrWhiteSpace(dgvFeesAmount(cxInstId, dgvFeesAmount.CurrentRow.Index).Value) Then
                    e.SuppressKeyPress = True
                Else
                    ' Clears any pending edit, since the row indexes below the deleted row shift
                    ' up by one.
                    grdId = -1
                    If dgvFeesAmount.Rows.Count <= 9 Then
                        dgvFeesAmount.Rows.Add()
                    End If
                End If
            End If
            If e.KeyValue = Keys.Enter Then
                rowUnselect()
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvFeesAmount_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvFeesAmount.SelectionChanged
        Call addSlNo()
    End Sub

  
    Private Sub txtAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress
        decimalTextBox(sender, True, e)
    End Sub

    Private Sub frmMemberFeesShedule_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub


    ''' <summary>
    ''' Clears the row highlight when focus leaves the grid, as the Enter key also does.
    ''' </summary>
    Private Sub dgvFeesAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvFeesAmount.Leave
        Try
            rowUnselect()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
