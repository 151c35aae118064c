''' <summary>
''' Maintains the fee amount charged for each pairing of a fees category and a fee, stored as rows
''' of FeesAmountSetting. On load, init sets up the grid once, then refreshForm resets the inputs,
''' refills both combos and reloads the grid. A record enters edit mode either through the selection
''' dialog (btnEdit_Click to selectFeesAmount to loadFeesAmount) or by double-clicking a grid row
''' (getFeesAmount). The shared fields editMode and settingId then decide whether save inserts or
''' updates and which row delete removes. Saving runs isValidSave, then save, then saveRefreshForm,
''' and update lets observed subjects refill a single combo.
''' </summary>
Public Class frmFeesAmount
    Implements IObserver
    Private Const cnstFormCaption As String = "Fees Amount"
    Private editMode As Boolean
    ''' <summary>
    ''' Key of the record being edited; set to -1 whenever the form returns to new mode, so it is
    ''' only meaningful while editMode is True.
    ''' </summary>
    Private settingId As Long
    ''' <summary>
    ''' Shared by fillGrid, isExistFeesCategory and loadFeesAmount, each of which replaces it before
    ''' use, so no command state carries over between them.
    ''' </summary>
    Private cmd As New SqlClient.SqlCommand
    Private dt As New DataTable

    ''' <summary>
    ''' Column indexes follow the header order passed to uDgdfillHeader in initGrid; changing one
    ''' requires changing that array to match.
    ''' </summary>
    Private Const cxSettingId As Byte = 0
    Private Const cxSlNo As Byte = 1
    Private Const cxFeesCategory As Byte = 2
    Private Const cxFees As Byte = 3
    Private Const cxFeesAmount As Byte = 4
    Private Const cxFeesCategoryId As Byte = 5
    Private Const cxFeesId As Byte = 6
    Dim str As String = String.Empty


    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
        initGrid()
    End Sub

    Private Sub refreshForm()

        ' Cleared before the mode switch, so a later save in new mode cannot reuse the key of a
        ' previously loaded record.
        settingId = -1

        editMode = changeMode(Me, cnstFormCaption, False)
        uTxtClear(txtFeesAmount)
        initCombo()
        fillGrid()
    End Sub

    ''' <summary>
    ''' Unlike refreshForm, keeps the selected fees category and does not reload the combos; only
    ''' the fee and amount are cleared, so further fees can be entered for the same category
    ''' straight away.
    ''' </summary>
    Private Sub saveRefreshForm()
        settingId = -1

        editMode = changeMode(Me, cnstFormCaption, False)
        uTxtClear(txtFeesAmount)
        ddlFees.SelectedValue = -1L
        fillGrid()
    End Sub

    ''' <summary>
    ''' An empty message refills both combos, "&lt;FEESCATEGORY&gt;" or "&lt;FEES&gt;" refills only
    ''' that one, and any other message changes nothing.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        If wMsg = "<FEESCATEGORY>" Or wMsg = "" Then
            Call ucboFillBySort("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", ddlFeesCategory, conMember, False, False, "1", "")
        End If
        If wMsg = "<FEES>" Or wMsg = "" Then
            ' Fees whose FeesType is 'M' are left out of the list, so no amount can be set for
            ' them here.
            Call ucboFillBySort("FeesId", "FeesName", "Fees WHERE FeesType<>'M'", ddlFees, conMember, False, False, 2, "SlNo")
        End If

    End Sub

    Private Sub initGrid()
        dgvFeesAmount.Columns.Clear()
        uDgdfillHeader(dgvFeesAmount, {"SettingId", "Sl No.", "Fees Category", "Fees", "Amount", "FeesCategoryId", "FeesId"})
        ' The SettingId, FeesCategoryId and FeesId columns get factor 0; they carry keys for
        ' getFeesAmount rather than text for the user.
        uDgdSetColumnWidthAuto(dgvFeesAmount, {0, 0.3, 0.9, 1, 0.7, 0, 0})
        udgdColumnAlign(dgvFeesAmount, DataGridViewContentAlignment.MiddleCenter, {cxSlNo})
        udgdColumnAlign(dgvFeesAmount, DataGridViewContentAlignment.MiddleLeft, {cxFeesCategory, cxFees})
        udgdColumnAlign(dgvFeesAmount, DataGridViewContentAlignment.MiddleRight, {cxFeesAmount})
        udgdColumnNotSortable(dgvFeesAmount, {cxSettingId, cxSlNo, cxFeesCategory, cxFees, cxFeesAmount, cxFeesCategoryId, cxFeesId})
    End Sub

    Private Sub fillGrid()
        Dim da As New SqlClient.SqlDataAdapter
        Dim i As Integer
        str = "SELECT SettingId,FeesAmountSetting.FeesId,FeesAmountSetting.FeesCategoryId,Amount,FeesCategory,FeesName FROM FeesAmountSetting " _
            & " INNER JOIN FeesCategoryMaster ON FeesAmountSetting.FeesCategoryId=FeesCategoryMaster.FeesCategoryId " _
            & " INNER JOIN Fees ON FeesAmountSetting.FeesId=Fees.FeesId " _
            & " ORDER BY FeesAmountSetting.FeesCategoryId,FeesAmountSetting.FeesId "
        cmd = New SqlClient.SqlCommand(str, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        dt = New DataTable()
        da.Fill(dt)
        dgvFeesAmount.Rows.Clear()
        dgvFeesAmount.Rows.Add(12)

        For i = 0 To dt.Rows.Count - 1
            If i >= dgvFeesAmount.Rows.Count Then dgvFeesAmount.Rows.Add()
            ' The serial number is written only for data rows; blank padding rows keep an empty Sl
            ' No., which getFeesAmount uses to ignore them.
            dgvFeesAmount.Rows(i).Cells(cxSlNo).Value = i + 1
            dgvFeesAmount.Rows(i).Cells(cxSettingId).Value = dt.Rows(i)("SettingId")
            dgvFeesAmount.Rows(i).Cells(cxFeesCategory).Value = dt.Rows(i)("FeesCategory").ToString
            dgvFeesAmount.Rows(i).Cells(cxFees).Value = dt.Rows(i)("FeesName").ToString
            dgvFeesAmount.Rows(i).Cells(cxFeesAmount).Value = dt.Rows(i)("Amount")
            dgvFeesAmount.Rows(i).Cells(cxFeesCategoryId).Value = dt.Rows(i)("FeesCategoryId")
            dgvFeesAmount.Rows(i).Cells(cxFeesId).Value = dt.Rows(i)("FeesId")
        Next
    End Sub

    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        ' Forwards the message unchanged, so its text must match one of the markers tested in
        ' initCombo.
        initCombo(wMsg)
    End Sub

#Region "Save/Delete"

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message and focuses the
    ''' offending control. Val reads a leading number, so "0" or "abc" gives 0 and is rejected. The
    ''' duplicate check runs last, so the database is only queried once the inputs are complete.
    ''' </summary>
    Private Function isValidSave() As Boolean
        If ddlFeesCategory.SelectedValue = Nothing Then
            uMsgE("Select Fees Category")
            isValidSave = False
            ddlFeesCategory.Focus()
        ElseIf ddlFees.SelectedValue = Nothing Then
            uMsgE("Select Fees ")
            isValidSave = False
            ddlFees.Focus()
        ElseIf Trim(txtFeesAmount.Text) = "" Then
            uMsgE("Enter  Amount ")
            isValidSave = False
            txtFeesAmount.Focus()
        ElseIf Val(txtFeesAmount.Text) <= 0 Then
            uMsgE("Enter Valid  Amount ")
            isValidSave = False
            txtFeesAmount.Focus()
        ElseIf isExistFeesCategory() Then
            uMsgE("Fees amount already exist")
            isValidSave = False
            ddlFeesCategory.Focus()
        Else
            isValidSave = True
        End If
    End Function


    ''' <summary>
    ''' In edit mode the record's own SettingId is excluded, so resaving a record with an unchanged
    ''' category and fee does not count as a duplicate of itself.
    ''' </summary>
    Private Function isExistFeesCategory() As Boolean
        If editMode = False Then
            str = "SELECT 1 FROM FeesAmountSetting" _
                   & " WHERE FeesId=@FeesId" _
                   & " AND FeesCategoryId=@FeesCategoryId"
        Else
            str = "SELECT 1 FROM FeesAmountSetting" _
               & " WHERE FeesId=@FeesId" _
               & " AND FeesCategoryId=@FeesCategoryId" _
              & " AND SettingId<>@SettingId"
        End If
        cmd = New SqlClient.SqlCommand(str, conMember)
        cmd.Parameters.AddWithValue("@FeesId", ddlFees.SelectedValue)
        cmd.Parameters.AddWithValue("@FeesCategoryId", ddlFeesCategory.SelectedValue)
        If editMode Then cmd.Parameters.AddWithValue("@SettingId", settingId)
        ' ExecuteScalar returns 1 when a matching row exists and Nothing when none does, which
        ' compares as not equal to 1 and gives False.
        If cmd.ExecuteScalar = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub save()
        Dim ht As New Hashtable
        ht.Add("FeesId", strCSV(ddlFees.SelectedValue))
        ht.Add("FeesCategoryId", strCSV(ddlFeesCategory.SelectedValue))
        ht.Add("Amount", strCSV(txtFeesAmount.Text))
        If editMode = False Then
            ' A new key is fetched only in new mode, and settingId stays set until saveRefreshForm
            ' resets it to -1.
            settingId = getNewUnreservedId("SettingId", "FeesAmountSetting", conMember, Nothing)
            ht.Add("SettingId", settingId)
            ' New mode passes an empty condition, while edit mode passes a SettingId condition, so
            ' the same column set is written both ways.
            Call saveRecords(" FeesAmountSetting", ht, "", conMember, Nothing)
        Else
            Call saveRecords(" FeesAmountSetting", ht, "SettingId=" & settingId, conMember, Nothing)
        End If
    End Sub

#End Region

#Region "Selection"
    Private Sub selectFeesAmount()
        With frmSelect
            Call .LoadSelectDet("SettingId", "FeesCategory", "FeesName", "Amount", "''", "''", "''", "''", "''", "''", "''")
            .currTable = " FeesAmountSetting INNER JOIN FeesCategoryMaster ON FeesAmountSetting.FeesCategoryId=FeesCategoryMaster.FeesCategoryId INNER JOIN Fees ON FeesAmountSetting.FeesId=Fees.FeesId "
            .currOrderBy = " FeesAmountSetting.FeesCategoryId,FeesAmountSetting.FeesId"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 50
            .currTop = Me.Location.Y + 180
            .currConn = conMember
            ' Users who are not programmers only see settings with SettingId above 100;
            ' programmers see every row.
            If Not gIsProgrammer Then
                .currWhere = "SettingId > " & 100L
            Else
                .currWhere = "1=1 "
            End If
            .currFormHW(dgvFeesAmount.Height, dgvFeesAmount.Width)
            .currCapName1 = "Fees Category"
            .currCapName2 = "Fees"
            .currCapName3 = "Amount"
            ' Only the first three width factors are non-zero, which matches currCols = 3 and the
            ' three captions above.
            .currColWidth(2, 2, 1.5, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 3
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' refreshForm runs first so a failed lookup leaves the form cleanly in new mode. If the id
    ''' matches no row, editMode stays False.
    ''' </summary>
    Private Sub loadFeesAmount(ByVal currentId As Long)
        refreshForm()

        Dim da As New SqlClient.SqlDataAdapter
        str = " SELECT SettingId,FeesId,FeesCategoryId,Amount FROM FeesAmountSetting  WHERE SettingId=" & currentId
        cmd = New SqlClient.SqlCommand(str, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        dt = New DataTable()
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)
            ddlFeesCategory.SelectedValue = dt.Rows(0)("FeesCategoryId")
            ddlFees.SelectedValue = dt.Rows(0)("FeesId")
            txtFeesAmount.Text = dt.Rows(0)("Amount")
            ' Taken from gSelectReturnId, which equals currentId in the btnEdit_Click path that
            ' calls this method.
            settingId = gSelectReturnId
        End If

    End Sub

    Private Sub getFeesAmount()
        ' Blank padding rows hold no serial number and compare as 0, so double-clicking them
        ' leaves the form unchanged.
        If dgvFeesAmount.CurrentRow.Cells(cxSlNo).Value <> 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)
            settingId = dgvFeesAmount.CurrentRow.Cells(cxSettingId).Value
            ' The hidden id columns drive the combos by value, so the grid's text columns are not
            ' used to find the selection.
            ddlFeesCategory.SelectedValue = dgvFeesAmount.CurrentRow.Cells(cxFeesCategoryId).Value
            ddlFees.SelectedValue = dgvFeesAmount.CurrentRow.Cells(cxFeesId).Value
            txtFeesAmount.Text = dgvFeesAmount.CurrentRow.Cells(cxFeesAmount).Value

        End If
    End Sub
#End Region

#Region " Delete "
    ''' <summary>
    ''' Delete needs a loaded record; in new mode settingId is -1 and there is nothing to remove.
    ''' </summary>
    Private Function isValidDelete() As Boolean
        If editMode = False Then
            uMsgD("in 'New' Mode")
            isValidDelete = False
            ddlFeesCategory.Focus()
        Else
            isValidDelete = True
        End If
    End Function

    Private Sub delete()
        ' The condition is built from settingId, which isValidDelete has already required to come
        ' from a loaded record.
        deleteRecords("FeesAmountSetting", "SettingId=" & settingId, conMember, Nothing)
    End Sub
#End Region

#Region " Form Event "

    Private Sub frmFeesAmount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The cursor is reset on both the success and the exception path, so a failed load
            ' does not leave the wait cursor showing.
            init()
            ddlFeesCategory.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub ddlFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlFeesCategory.KeyDown
        If e.KeyValue = Keys.F12 Then
            ' F12 opens the category master modally; the value 7 is stored in gMasterForm before
            ' the dialog is shown.
            gMasterForm = 7
            frmFeeCategory.ShowDialog()
        End If
    End Sub
    Private Sub ddlFees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlFees.KeyDown
        If e.KeyValue = Keys.F12 Then
            ' Unlike the category master, the fees master opens modeless and is brought to the
            ' front, so this form stays usable.
            FrmFeesMaster.Show()
            FrmFeesMaster.BringToFront()
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If isValidSave() Then
                Me.Cursor = Cursors.WaitCursor
                save()
                ' Runs only after save returns without an exception, so a failed save keeps the
                ' user's input for correction.
                saveRefreshForm()
                ddlFees.Focus()
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            selectFeesAmount()
            ' A value of -1 means the selection dialog returned no record, so the current form
            ' state is kept.
            If gSelectReturnId <> -1 Then
                loadFeesAmount(gSelectReturnId)
            End If
            ddlFeesCategory.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If isValidDelete() Then
                If uMsgBoxDelete(cnstFormCaption, cnstFormCaption) Then
                    delete()
                    ' refreshForm resets settingId and editMode, so a second Delete click is
                    ' refused by isValidDelete.
                    refreshForm()
                    ddlFeesCategory.Focus()
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            refreshForm()
            ddlFeesCategory.Select()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtFeesAmount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFeesAmount.KeyPress
        Try
            ' Each keystroke is filtered through decimalTextBox, so the amount field only takes
            ' what that helper allows.
            decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub dgvFeesAmount_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesAmount.CellDoubleClick
        Try
            getFeesAmount()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmFeesAmount_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key handling is passed to nextControlOnKeyDown, which moves focus between the form's
        ' controls.
        nextControlOnKeyDown(e, Me)
    End Sub

#End Region

End Class
