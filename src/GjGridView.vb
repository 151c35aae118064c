Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

''' <summary>
''' Extends the grid so that Enter moves to the next visible, editable cell and wraps to the
''' following row, and so that Up and Down can be held in one chosen column. ProcessCmdKey copies
''' the current cell into currentColIndex and CurrentRowIndex, raises EnterKeyDown, lets
''' getNextCellIndex and CheckCellStatus rewrite those two fields, then moves CurrentCell to them.
''' ProcessDataGridViewKey compares the current column with _SupressDownKeyColumnIndex. The events
''' keep their handlers in the control's Events list under string keys.
''' </summary>
Public Class GJGridView : Inherits DataGridView
    Private currentColIndex As Integer
    Private CurrentRowIndex As Integer
    ''' <summary>
    ''' -1 means no column holds Up and Down; any other value is compared with the current cell's
    ''' ColumnIndex.
    ''' </summary>
    Private _SupressDownKeyColumnIndex As Integer = -1



    Public Property SupressDownKeyColumnIndex() As Integer
        Get
            Return _SupressDownKeyColumnIndex
        End Get
        Set(ByVal value As Integer)
            _SupressDownKeyColumnIndex = value
        End Set
    End Property
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If (e.KeyCode = Keys.Enter) Then
            e.SuppressKeyPress = True
        End If

        ' Every key down that reaches this override clears the held column, so a caller must set
        ' SupressDownKeyColumnIndex again each time Up and Down should be kept in that column.
        SupressDownKeyColumnIndex = -1
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If Not IsNothing(Me.CurrentRow) Then
            ' keyData includes modifier bits, so Shift+Enter or Ctrl+Enter do not match and get
            ' only the base handling.
            If Keys.Enter = keyData Then
                Me.currentColIndex = Me.CurrentCell.ColumnIndex
                Me.CurrentRowIndex = Me.CurrentRow.Index
                ' Events.Item gives Nothing when no handler was added, and the custom RaiseEvent
                ' invokes without a check, so this lookup guards it.
                If Not IsNothing(Me.Events.Item("onEnterKeyDown")) Then
                    RaiseEvent EnterKeyDown(Me, Nothing)
                End If
                Me.getNextCellIndex()
                If Me.currentColIndex <> -1 Then
                    Me.CurrentCell = Me.Rows(Me.CurrentRowIndex).Cells(Me.currentColIndex)
                End If

            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Keeps its real result in the two index fields; every path returns 0.
    ''' </summary>
    Private Function getNextCellIndex() As Integer
        If (((Me.CurrentRowIndex = (Me.Rows.Count - 1)) And Not Me.CurrentRow.IsNewRow) AndAlso (Me.Rows.Count <> (Me.CurrentRow.Index + 1))) Then
            Me.CurrentRowIndex = (Me.CurrentRowIndex + 1)
        End If
        ' With four columns and five rows, Enter in row 2, column 3 goes to row 3 and its first
        ' visible, editable column; on the new row or the last row only the column wraps.
        If (Me.currentColIndex = (Me.ColumnCount - 1)) Then
            If ((Not Me.CurrentRow.IsNewRow And (Me.CurrentRowIndex <> (Me.Rows.Count - 1))) = True) Then
                Me.CurrentRowIndex = (Me.CurrentRowIndex + 1)
            End If
            Me.currentColIndex = Me.CheckCellStatus(0)
            Return 0
        End If
        Me.currentColIndex = Me.CheckCellStatus((Me.currentColIndex + 1))
        If (Me.currentColIndex = -1) Then
            If ((Not Me.CurrentRow.IsNewRow And (Me.Rows.Count <> (Me.CurrentRow.Index + 1))) = True) Then
                Me.CurrentRowIndex = (Me.CurrentRowIndex + 1)
            End If
            Me.currentColIndex = Me.CheckCellStatus(0)
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Scans by column index, not display order, and returns the first visible, writable column at
    ''' or after colIndex, else -1. Callers pass at most the last column index; a start past it
    ''' skips the loop and returns 0.
    ''' </summary>
    Private Function CheckCellStatus(ByVal colIndex As Integer) As Integer
        Dim i As Integer
        For i = colIndex To Me.Columns.Count - 1
            If (Me.Columns.Item(i).Visible And Not Me.Columns.Item(i).ReadOnly) Then
                Return i
            End If
            CheckCellStatus = -1
        Next i
    End Function

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        If Not IsNothing(Me.CurrentRow) Then
            ' In the held column, Up and Down reach only CellKeyDown handlers, with the
            ' KeyEventArgs as e; the base is skipped, so the grid does not move and False is
            ' returned.
            If ((Me.CurrentCell.ColumnIndex = Me._SupressDownKeyColumnIndex) And ((e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down))) Then

                If Not IsNothing(Me.Events.Item("OnCellKeyDown")) Then
                    RaiseEvent CellKeyDown(Me, e)
                End If
            Else
                Me._SupressDownKeyColumnIndex = -1
                Return MyBase.ProcessDataGridViewKey(e)
            End If
        End If
    End Function


    ''' <summary>
    ''' EventHandlerList matches keys by reference, and equal string literals are interned, so the
    ''' same literal in add, remove, raise and the Item checks finds one entry.
    ''' </summary>
    Public Custom Event CellKeyDown As EventHandler
        AddHandler(ByVal value As EventHandler)
            Me.Events.AddHandler("OnCellKeyDown", value)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            Me.Events.RemoveHandler("OnCellKeyDown", value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            CType(Me.Events.Item("OnCellKeyDown"), EventHandler).Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event RowDelete As EventHandler
        AddHandler(ByVal value As EventHandler)
            Me.Events.AddHandler("OnRowDelete", value)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            Me.Events.RemoveHandler("OnRowDelete", value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            CType(Me.Events.Item("OnRowDelete"), EventHandler).Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event EnterKeyDown As EventHandler
        AddHandler(ByVal value As EventHandler)
            Me.Events.AddHandler("onEnterKeyDown", value)
        End AddHandler
        RemoveHandler(ByVal value As EventHandler)
            Me.Events.RemoveHandler("onEnterKeyDown", value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As EventArgs)
            CType(Me.Events.Item("onEnterKeyDown"), EventHandler).Invoke(sender, e)
        End RaiseEvent
    End Event

End Class
