''' <summary>
''' Keeps the Installment table's rows, each with a name, a sort order (SlNo) and an optional
''' collection month, through text boxes, a month list and a grid. Loading runs init, which builds
''' the grid headers and then calls refreshForm; refreshForm puts the form in new mode, proposes an
''' SlNo, fills the month list and reloads the grid. A record enters edit mode in one of two ways:
''' double-clicking a grid row copies its cells into the controls, or the Edit button opens the
''' shared selection dialog and reloads the chosen id from the database. editMode and installmentId
''' are the shared state: save uses them to choose insert or update, and delete uses them to pick
''' the row to remove. After a successful save or delete, refreshForm resets them to new mode and
''' -1.
''' </summary>
Public Class frmInsatllmentMaster
    Const cnstFormCaption = "Installment Master"
    ''' <summary>
    ''' True only while the controls hold an existing record; it is always set from the value that
    ''' mdlForm.changeMode returns.
    ''' </summary>
    Dim editMode As Boolean
    ''' <summary>
    ''' Holds -1 in new mode; otherwise it is the key that save and delete use in their WHERE
    ''' condition.
    ''' </summary>
    Dim installmentId As Long
    Dim cmd As New SqlClient.SqlCommand
    Dim dt As New DataTable
    ''' <summary>
    ''' Column indexes into dgvInstallment; they must follow the header order given in initGrid.
    ''' </summary>
    Const cxInstallmentId As Byte = 0
    Const cxSlNo As Byte = 1
    Const cxInstallmentName As Byte = 2
    Const cxColMonth As Byte = 3
    Const cxSlOrder As Byte = 4
    Const cxColMonthId As Byte = 5
    ''' <summary>
    ''' Query text shared by fillGrid and getInstallment; each call overwrites it.
    ''' </summary>
    Dim str As String = String.Empty
#Region "Initialization..."
    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        mdlForm.showTitleIcon(Me)
        initGrid()
    End Sub

    Private Sub refreshForm()
        installmentId = -1

        editMode = mdlForm.changeMode(Me, cnstFormCaption, False)
        mdlTextbox.uTxtClear(txtInstallment, txtSlNo)

        ' The proposed SlNo is only a default, and the user can change it before saving.
        txtSlNo.Text = mdlDatabase.getNewId("SlNo", "Installment", conMember, Nothing)
        initCombo()
        fillGrid()
    End Sub

    Private Sub initCombo()
        mdlCombo.ucboFillBySort("MonthId", "Description", "MonthMaster", ddlColMonth, conMember, False, False, "1", "")

    End Sub

    Private Sub initGrid()
        dgvInstallment.Rows.Clear()

        mdlDataGridView.uDgdfillHeader(dgvInstallment, "InstallmentId", "Sl No.", "Installment", "Collection Month", "Sl Order", "ColMonthId")
        mdlDataGridView.uDgdSetColumnWidthAuto(dgvInstallment, 0, 0.3, 0.8, 0.6, 0.3, 0)
        mdlDataGridView.udgdColumnAlign(dgvInstallment, DataGridViewContentAlignment.MiddleCenter, cxSlNo, cxSlOrder)
        mdlDataGridView.udgdColumnAlign(dgvInstallment, DataGridViewContentAlignment.MiddleLeft, 2, 3)
        mdlDataGridView.udgdColumnNotSortable(dgvInstallment, cxInstallmentId, 1, 2, 3, 4, 5)

        dgvInstallment.ColumnHeadersDefaultCellStyle.Font = New Font(DefaultFont, FontStyle.Bold)
    End Sub

    Private Sub fillGrid()
        Dim adp As New SqlClient.SqlDataAdapter
        str = " SELECT InstallmentId,InstallmentName,Installment.SlNo,Description,ColMonthId" & _
                   " FROM Installment " & _
                   " LEFT JOIN MonthMaster ON Installment.ColMonthId=MonthMaster.MonthId  " & _
                   " WHERE InstallmentId > " & 100 & _
                   " ORDER BY Installment.SlNo,InstallmentName "
        cmd = New SqlClient.SqlCommand(str, conMember)
        adp = New SqlClient.SqlDataAdapter(cmd)
        dt = New DataTable
        adp.Fill(dt)

        dgvInstallment.Rows.Clear()
        ' Fourteen blank rows are added first so the grid always looks full; the loop adds rows
        ' only past that, so 20 records add rows 14 through 19 one at a time.
        dgvInstallment.Rows.Add(14)

        For j As Integer = 0 To dt.Rows.Count - 1
            If j >= dgvInstallment.Rows.Count Then
                dgvInstallment.Rows.Add()
            End If
            ' The Sl No. column shows a running count (row 0 shows 1), while the stored SlNo goes
            ' in the Sl Order column.
            dgvInstallment.Rows(j).Cells(cxSlNo).Value = j + 1
            dgvInstallment.Rows(j).Cells(cxInstallmentId).Value = dt.Rows(j).Item("InstallmentId")
            dgvInstallment.Rows(j).Cells(cxInstallmentName).Value = dt.Rows(j).Item("InstallmentName").ToString
            dgvInstallment.Rows(j).Cells(cxColMonth).Value = dt.Rows(j).Item("Description").ToString
            dgvInstallment.Rows(j).Cells(cxSlOrder).Value = dt.Rows(j).Item("SlNo")
            ' ToString turns a null month into an empty string, which loadInstallment reads as "no
            ' month".
            dgvInstallment.Rows(j).Cells(cxColMonthId).Value = dt.Rows(j).Item("ColMonthId").ToString
        Next

    End Sub

    Private Function isValidSave() As Boolean

        ' A blank or whitespace-only name stops the save, and the box is cleared so the stray
        ' spaces do not stay behind.
        If Trim(String.IsNullOrWhiteSpace(txtInstallment.Text)) Then
            uMsgE("Enter Installment")
            uTxtClear(txtInstallment)
            txtInstallment.Focus()
            Return False
        ElseIf Trim(String.IsNullOrWhiteSpace(txtSlNo.Text)) Then
            uMsgE("Enter Sl Order")
            txtSlNo.Focus()
            Return False
        End If
        Return True
    End Function

    Private Function isNotExistInstallment() As Boolean
        Dim str As String

        ' In edit mode the record's own id is excluded, so saving a record without renaming it
        ' does not count as a duplicate.
        If editMode Then
            str = "SELECT 1 FROM Installment WHERE InstallmentId <> " & installmentId & _
                  " AND InstallmentName=" & strSQL(txtInstallment.Text)
        Else
            str = "SELECT 1 FROM Installment WHERE InstallmentName=" & strSQL(txtInstallment.Text)
        End If

        cmd = New SqlClient.SqlCommand(str, conMember)
        ' When no row matches, ExecuteScalar returns Nothing, which does not equal 1, so the name
        ' passes the check.
        If cmd.ExecuteScalar = 1 Then
            mdlMsgBox.uMsgExists(txtInstallment.Text)
            txtInstallment.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim ht As New Hashtable

        ht.Add("InstallmentName", strSQL(txtInstallment.Text))
        ht.Add("SlNo", strCSV(txtSlNo.Text))

        ' With no month selected, the column is written as DBNull.
        If ddlColMonth.SelectedValue <> Nothing Then
            ht.Add("ColMonthId", strCSV(ddlColMonth.SelectedValue))
        Else
            ht.Add("ColMonthId", DBNull.Value)
        End If

        If Not editMode Then
            ' A new id is taken only in new mode; an empty condition goes with the insert, while
            ' an update uses the id condition on the row loaded earlier.
            installmentId = mdlDatabase.getNewUnreservedId("InstallmentId", "Installment", conMember, Nothing)
            ht.Add("InstallmentId", installmentId)
            mdlDatabase.saveRecords("Installment", ht, "", conMember, Nothing)
        Else
            mdlDatabase.saveRecords("Installment", ht, "InstallmentId=" & installmentId, conMember, Nothing)
        End If
    End Sub
#End Region

#Region "Delete..."
    Private Function isValidDelete() As Boolean
        ' Delete needs a loaded record, because installmentId is -1 in new mode.
        If Not editMode Then
            uMsgD("in 'New' Mode")
            txtInstallment.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub delete()
        mdlDatabase.deleteRecords("Installment", "InstallmentId=" & installmentId, conMember, Nothing)
    End Sub

#End Region

#Region "Selecting Item..."
    Private Sub selectInstallment()
        With frmSelect
            ' The quoted empty strings fill the dialog's unused column slots; only the first four
            ' slots name real columns.
            .LoadSelectDet("InstallmentId", "Installment.SlNo", "InstallmentName", "Description", _
                                 "''", "''", "''", "''", "''", "''", "''")
            .currTable = " Installment LEFT JOIN MonthMaster ON Installment.ColMonthId=MonthMaster.MonthId "
            .currOrderBy = " Installment.SlNo,InstallmentName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 48
            .currTop = Me.Location.Y + 180
            .currConn = conMember

            ' Programmers see every row, including ids of 100 or below that the grid hides.
            If gIsProgrammer Then
                .currWhere = "1=1 "
            Else
                .currWhere = "InstallmentId > " & 100
            End If

            .currFormHW(dgvInstallment.Height, dgvInstallment.Width)
            .currCapName1 = "Sl Order"
            .currCapName2 = "Installment"
            .currCapName3 = "Collection Month"
            ' The first width is paired with the Sl Order column, and the unused slots get zero.
            .currColWidth(1, 2, 1.5, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 3
            .ShowDialog()
        End With
    End Sub

    Private Sub getInstallment(ByVal currentId As Long)
        ' refreshForm runs first, so if the id is not found the form stays in new mode with
        ' cleared fields.
        refreshForm()
        Dim adp As New SqlClient.SqlDataAdapter
        str = "SELECT InstallmentId,InstallmentName,SlNo,ColMonthId " & _
       " FROM Installment  WHERE installmentId =" & currentId
        cmd = New SqlClient.SqlCommand(str, conMember)
        adp = New SqlClient.SqlDataAdapter(cmd)
        dt = New DataTable
        adp.Fill(dt)
        If dt.Rows.Count > 0 Then
            editMode = mdlForm.changeMode(Me, cnstFormCaption, True)
            txtInstallment.Text = dt.Rows(0).Item("InstallmentName").ToString
            ' A null month leaves the list as refreshForm left it.
            If Not IsDBNull(dt.Rows(0).Item("ColMonthId")) Then ddlColMonth.SelectedValue = dt.Rows(0).Item("ColMonthId")

            txtSlNo.Text = dt.Rows(0).Item("SlNo")
            ' The id comes from gSelectReturnId rather than currentId; the only caller passes that
            ' same value.
            installmentId = gSelectReturnId
        End If
    End Sub

    Private Sub loadInstallment()

        ' The filler rows have an empty Sl No. cell, which compares equal to 0, so double-clicking
        ' them does nothing.
        If dgvInstallment.CurrentRow.Cells(cxSlNo).Value <> 0 Then
            editMode = mdlForm.changeMode(Me, cnstFormCaption, True)
            installmentId = dgvInstallment.CurrentRow.Cells(cxInstallmentId).Value
            txtInstallment.Text = dgvInstallment.CurrentRow.Cells(cxInstallmentName).Value

            ' An empty string compares equal to Nothing in Visual Basic, so rows with no month
            ' take the Else branch.
            If dgvInstallment.CurrentRow.Cells(cxColMonthId).Value <> Nothing Then
                ddlColMonth.SelectedValue = CInt(dgvInstallment.CurrentRow.Cells(cxColMonthId).Value)
            Else
                ddlColMonth.SelectedIndex = -1 : ddlColMonth.SelectedIndex = -1 ' a bound list takes its first item at the first -1
            End If

            txtSlNo.Text = dgvInstallment.CurrentRow.Cells(cxSlOrder).Value
        End If
    End Sub
#End Region

#Region "Form"
    Private Sub frmInsatllmentMaster_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            init()
            txtInstallment.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default

            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            ' AndAlso makes sure the database duplicate check runs only after both boxes pass
            ' validation.
            If isValidSave() AndAlso isNotExistInstallment() Then
                Me.Cursor = Cursors.WaitCursor
                save()
                refreshForm()
                txtInstallment.Focus()
                Me.Cursor = Cursors.Default
                MainMenu.notify("<Installment>", "", "", "")

            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default

            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click


        Try
            selectInstallment()
            ' A value of -1 is treated as "nothing chosen", which leaves the form as it was.
            If gSelectReturnId <> -1 Then
                getInstallment(gSelectReturnId)
            End If
            txtInstallment.Focus()
            Me.Cursor = Cursors.Default


        Catch ex As Exception
            Me.Cursor = Cursors.Default

            mdlMsgBox.errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' The confirmation box is shown only when a record is loaded.
            If isValidDelete() AndAlso mdlMsgBox.uMsgBoxDelete(cnstFormCaption, txtInstallment.Text) Then
                delete()
                refreshForm()
                txtInstallment.Focus()
                Me.Cursor = Cursors.Default

                MainMenu.notify("<Installment>", "", "", "")
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default

            mdlMsgBox.errorTrap(ex.Message, "Installment")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            refreshForm()
            txtInstallment.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default

            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub dgvInstallment_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInstallment.CellDoubleClick
        Try
            loadInstallment()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSlNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSlNo.KeyPress
        Try
            mdlTextbox.decimalTextBox(sender, True, e, 2, False)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            mdlMsgBox.errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmInsatllmentMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        mdlGeneral.nextControlOnKeyDown(e, Me)
    End Sub

#End Region


End Class
