''' <summary>
''' The pick list every Edit and member button opens. The caller sets the query pieces, captions,
''' widths, size and position on the default instance, then calls ShowDialog; the key of the
''' picked row is left in gSelectReturnId, or -1 when the list is closed without a pick. Settings
''' stay on the instance between uses, so each caller sets them all again.
''' </summary>
Public Class frmSelect

    Private Const cnstFormCaption As String = "Select"

    Public currTable As String = ""
    Public currWhere As String = "1=1"
    Public currOrderBy As String = ""
    Public currConn As SqlClient.SqlConnection
    Public currLeft As Integer
    Public currTop As Integer
    ''' <summary>Number of the display expressions shown, from the first.</summary>
    Public currCols As Integer = 1
    ''' <summary>True: the search text may match anywhere in a column; False: from its start.</summary>
    Public IsExtendedSearch As Boolean
    Public currCapName1, currCapName2, currCapName3, currCapName4, currCapName5, currCapName6, currCapName7 As String

    Private keyField As String
    Private selFields() As String = {}
    Private colWidths() As Double = {}
    Private gridHeight As Integer = 245
    Private gridWidth As Integer = 600

    ''' <summary>
    ''' The key expression and the ten display expressions; unused slots are the SQL literal ''.
    ''' </summary>
    Public Sub LoadSelectDet(ByVal key As String, ByVal ParamArray fields() As String)
        keyField = key
        selFields = fields
    End Sub

    Public Sub currFormHW(ByVal height As Integer, ByVal width As Integer)
        gridHeight = height
        gridWidth = width
    End Sub

    ''' <summary>Relative widths of the display columns in order; 0 hides a column.</summary>
    Public Sub currColWidth(ByVal ParamArray widths() As Double)
        colWidths = widths
    End Sub

    ''' <summary>
    ''' Lays the form out for the caller's settings, fills the list and shows it modally.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        gSelectReturnId = -1
        Try
            showTitleIcon(Me)
            Text = cnstFormCaption
            StartPosition = FormStartPosition.Manual
            Location = New Point(currLeft, currTop)
            dgvSelect.Size = New Size(gridWidth, gridHeight)
            txtSearch.Width = gridWidth - txtSearch.Left + dgvSelect.Left
            btnClose.Location = New Point(dgvSelect.Right - btnClose.Width, dgvSelect.Bottom + 6)
            btnSelect.Location = New Point(btnClose.Left - btnSelect.Width - 4, btnClose.Top)
            ClientSize = New Size(dgvSelect.Right + 6, btnClose.Bottom + 6)
            loading = True
            txtSearch.Clear()
            loading = False
            fillGrid()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Return DialogResult.Cancel
        End Try
        txtSearch.Select()
        Return MyBase.ShowDialog()
    End Function

    Private loading As Boolean

    Private Sub fillGrid()
        Dim sql As New System.Text.StringBuilder("SELECT " & keyField & " AS SelectKey")
        Dim search As New List(Of String)
        For i As Integer = 0 To selFields.Length - 1
            sql.Append(", " & selFields(i) & " AS Col" & (i + 1))
            If i < currCols AndAlso selFields(i).Trim <> "''" Then search.Add("CAST(" & selFields(i) & " AS VARCHAR(500)) LIKE @SearchText")
        Next
        sql.Append(" FROM " & currTable & " WHERE (" & currWhere & ")")
        Dim cmd As New SqlClient.SqlCommand
        If txtSearch.Text <> "" AndAlso search.Count > 0 Then
            sql.Append(" AND (" & String.Join(" OR ", search) & ")")
            cmd.Parameters.AddWithValue("@SearchText", If(IsExtendedSearch, "%", "") & txtSearch.Text & "%")
        End If
        If currOrderBy.Trim <> "" Then sql.Append(" ORDER BY " & currOrderBy)
        cmd.CommandText = sql.ToString
        cmd.Connection = If(currConn, conMember)
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)

        ' The columns are made here, not generated from the data, so their captions and widths
        ' stay when the list is shown.
        dgvSelect.AutoGenerateColumns = False
        dgvSelect.DataSource = Nothing
        dgvSelect.Columns.Clear()
        Dim captions() As String = {currCapName1, currCapName2, currCapName3, currCapName4, currCapName5, currCapName6, currCapName7}
        Dim widths(dt.Columns.Count - 1) As Double
        For c As Integer = 0 To dt.Columns.Count - 1
            Dim col As New DataGridViewTextBoxColumn With {.DataPropertyName = dt.Columns(c).ColumnName, .SortMode = DataGridViewColumnSortMode.NotSortable}
            If c >= 1 And c <= currCols Then
                widths(c) = If(c <= colWidths.Length, colWidths(c - 1), 1)
                If c <= captions.Length Then col.HeaderText = captions(c - 1)
            End If
            dgvSelect.Columns.Add(col)
        Next
        ' A list with no width given at all shows its columns evenly.
        If widths.Sum() = 0 Then
            For c As Integer = 1 To Math.Min(currCols, widths.Length - 1)
                widths(c) = 1
            Next
        End If
        uDgdSetColumnWidthAuto(dgvSelect, widths)
        dgvSelect.DataSource = dt
    End Sub

    Private Sub pick()
        If dgvSelect.CurrentRow Is Nothing Then Exit Sub
        gSelectReturnId = CLng(dgvSelect.CurrentRow.Cells(0).Value)
        Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Try
            If Not loading Then fillGrid()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
        ' The text goes inside a LIKE pattern, where % would be a wildcard.
        If e.KeyChar = "'" Or e.KeyChar = "%" Then e.Handled = True
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        Try
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
                e.Handled = True
                dgvSelect.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvSelect.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                pick()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick
        Try
            If e.RowIndex >= 0 Then pick()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            pick()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmSelect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the list from any control, with nothing picked.
            If e.KeyCode = Keys.Escape Then Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
