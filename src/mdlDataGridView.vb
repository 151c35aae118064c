Imports System
Imports System.Runtime.InteropServices

Module mdlDataGridView
    Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Long) As Long

    ''' <summary>
    ''' Index that GetSystemMetrics takes for the width of a vertical scroll bar.
    ''' </summary>
    Const SM_CXVSCROLL = 2

    Public Sub uDgdfillHeader(ByVal dgd As Windows.Forms.DataGridView, ByVal ParamArray strStrings() As String)
        Dim i As Integer = 0
        For Each str As Object In strStrings
            ' Columns are appended and named Col0, Col1 and so on by argument position, each
            ' string becoming header text.
            dgd.Columns.Add("Col" & i, str)
            i += 1
        Next
    End Sub

    Sub uDgdSetColumnWidthAuto(ByVal dgd As Windows.Forms.DataGridView, ByVal ParamArray widths() As Double)
        Dim objWidth As Object
        Dim tWidth As Double
        Dim dgdWidth As Double
        Dim iCol As Integer

        For Each objWidth In widths
            tWidth += objWidth
        Next
        ' Weights are relative: the grid width less 22 pixels is split in proportion, so a
        ' 422-pixel grid with weights 1 and 3 gives 100 and 300.
        dgdWidth = ((dgd.Width - 22) / tWidth)
        iCol = 0
        For Each objWidth In widths
            ' Weights pair with columns by index from 0; widths below MinimumWidth are raised to
            ' it.
            dgd.Columns(iCol).Width = Math.Max(objWidth * dgdWidth, dgd.Columns(iCol).MinimumWidth)
            ' A zero weight hides the column rather than leaving it at its minimum width.
            If objWidth = 0 Then dgd.Columns(iCol).Visible = False
            iCol = iCol + 1
        Next
    End Sub

    Sub udgdColumnAlign(ByVal dgd As System.Windows.Forms.DataGridView, ByVal fAlign As System.Windows.Forms.DataGridViewContentAlignment, ByVal ParamArray fCols() As Integer)
        Dim I As Integer
        With dgd
            For Each I In fCols
                ' Header and body cells get the same alignment.
                .Columns(I).DefaultCellStyle.Alignment = fAlign
                .Columns(I).HeaderCell.Style.Alignment = fAlign
            Next
        End With
    End Sub

    Sub udgdColumnNotSortable(ByVal dgd As System.Windows.Forms.DataGridView, ByVal ParamArray fCols() As Integer)
        Dim I As Integer
        With dgd
            For Each I In fCols
                .Columns(I).SortMode = Windows.Forms.DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub

    ''' <summary>
    ''' Puts cell in place of the grid's cell at (col, row). Mono's cell collection inserts on
    ''' assignment instead of replacing, so the cell that was pushed one place right is taken out.
    ''' </summary>
    Sub uDgdSetCell(ByVal dgd As Windows.Forms.DataGridView, ByVal col As Integer, ByVal row As Integer, ByVal cell As Windows.Forms.DataGridViewCell)
        dgd.Item(col, row) = cell
        ' The extra cell only appears when assignment inserted; when it replaced, the counts match
        ' and nothing is removed.
        If dgd.Rows(row).Cells.Count > dgd.Columns.Count Then dgd.Rows(row).Cells.RemoveAt(col + 1)
    End Sub

    '''<summary>The procedure uDgdExist is used to 
    '''confirm the existance of the item</summary >
    Public Function uDgdExist(ByVal dgd As Windows.Forms.DataGridView, ByVal searchColumn As Integer, ByVal lastRow As Integer, ByVal searchItem As Object) As Boolean
        Dim I As Integer
        With dgd
            ' Rows 0 through lastRow inclusive are compared late-bound; the result stays False
            ' when none matches.
            For I = 0 To lastRow
                If .Item(searchColumn, I).Value = searchItem Then
                    uDgdExist = True
                    Exit For
                End If
            Next
        End With
    End Function

    '''<summary>The procedure uDgdGetLastRow is used to 
    '''get the Last filled Row for specified Column </summary >
    Public Function uDgdGetLastRow(ByVal dgd As Windows.Forms.DataGridView, ByVal Column As Integer) As Integer
        Dim i As Integer
        uDgdGetLastRow = -1

        With dgd
            For i = 0 To .RowCount - 1
                If Trim(.Item(Column, i).Value) = "" Then
                    uDgdGetLastRow = i - 1
                    Exit For
                End If
            Next
            ' Returns the row before the first blank, e.g. "a", "b", "" gives 1; with no blank, i
            ' ends at RowCount, giving the last row; a blank first row or no rows gives -1.
            uDgdGetLastRow = i - 1
        End With
    End Function


End Module
