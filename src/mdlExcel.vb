''' <summary>
''' Helpers that format, fill and output Excel worksheets through Office interop. xlDrawLines turns
''' column numbers into letters with getExcelColumnChar and hands each chosen border edge to
''' xlLineDraw, which styles that edge over an A1-style range. The alignment, width, bold and paste
''' helpers act on a sheet the caller already holds. xlSave finishes a report by printing it or
''' saving it, writing a Temp.xls copy under prnDir. It sends any error to xlErrorTrap, which closes
''' the workbook and quits Excel, and on success it ends by killing every EXCEL process.
''' </summary>
Module mdlExcel

    ''' <summary>
    ''' Draws borders on the block from xlStartRow/xlStartCol to xlEndRow/xlEndcol. With xlLineAll
    ''' left True, all six edges are drawn and the separate draw flags are ignored; pass False to
    ''' choose edges one by one. Every edge gets the same LineStyle and lineWeight.
    ''' </summary>
    Sub xlDrawLines(ByVal xlsheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal xlStartRow As Integer, ByVal xlEndRow As Integer, ByVal xlStartCol As Integer, ByVal xlEndcol As Integer, Optional ByVal LineStyle As Integer = 1, Optional ByVal xlLineAll As Boolean = True, Optional ByVal drawTop As Boolean = True, Optional ByVal drawBottom As Boolean = True, Optional ByVal drawLeft As Boolean = True, Optional ByVal drawRight As Boolean = True, Optional ByVal drawVertical As Boolean = True, Optional ByVal drawHorizontal As Boolean = True, Optional ByVal lineWeight As Integer = 2)
        ' Column numbers become letters so xlLineDraw can build the A1 reference; for example,
        ' columns 2 and 28 give B and AB.
        Dim xlStartColChar As String = getExcelColumnChar(xlStartCol)
        Dim xlEndColChar As String = getExcelColumnChar(xlEndcol)
        If xlLineAll Then
            xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop, LineStyle, lineWeight)
            xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom, LineStyle, lineWeight)
            xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft, LineStyle, lineWeight)
            xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight, LineStyle, lineWeight)
            xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical, LineStyle, lineWeight)
            xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal, LineStyle, lineWeight)
        Else
            If drawTop Then
                xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop, LineStyle, lineWeight)
            End If
            If drawBottom Then
                xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom, LineStyle, lineWeight)
            End If
            If drawRight Then
                xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight, LineStyle, lineWeight)
            End If
            If drawLeft Then
                xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft, LineStyle, lineWeight)
            End If
            If drawVertical Then
                xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideVertical, LineStyle, lineWeight)
            End If
            If drawHorizontal Then
                xlLineDraw(xlsheet, xlStartRow, xlEndRow, xlStartColChar, xlEndColChar, Microsoft.Office.Interop.Excel.XlBordersIndex.xlInsideHorizontal, LineStyle, lineWeight)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Sets one border of the range, chosen by xlDrawType, to the given style and weight with
    ''' automatic colour. The sheet is taken as Object, so the Range and Borders calls are resolved
    ''' at run time.
    ''' </summary>
    Sub xlLineDraw(ByVal xlsheet As Object, ByVal StartRow As Integer, ByVal endRow As Integer, ByVal StartColChar As String, ByVal EndcolChar As String, ByVal xlDrawType As Integer, Optional ByVal LineStyle As Integer = 1, Optional ByVal lineWeight As Integer = 2)
        ' The reference joins column letter and row, so B, 3, D and 7 give B3:D7.
        With xlsheet.Range(StartColChar & StartRow & ":" & EndcolChar & endRow).Borders(xlDrawType)
            .LineStyle = LineStyle
            .Weight = lineWeight
            .ColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
        End With
    End Sub

    ''' <summary>
    ''' Alignment is always applied to the StartCell:EndCell range, centred both ways by default.
    ''' Wrapping, merging and bold are set only when asked and are never switched off here.
    ''' </summary>
    Sub xlAllignCell(ByVal xlsheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal StartCell As String, ByVal EndCell As String, Optional ByVal Bold As Boolean = False, Optional ByVal Merge As Boolean = False, Optional ByVal WordWrap As Boolean = False, Optional ByVal HorAll As Integer = Microsoft.Office.Interop.Excel.Constants.xlCenter, Optional ByVal VertAll As Integer = Microsoft.Office.Interop.Excel.Constants.xlCenter)
        With xlsheet
            .Range(StartCell, EndCell).HorizontalAlignment = HorAll
            .Range(StartCell, EndCell).VerticalAlignment = VertAll
            If WordWrap Then .Range(StartCell, EndCell).WrapText = True
            If Merge Then .Range(StartCell, EndCell).Merge()
            If Bold Then .Range(StartCell, EndCell).Font.Bold = True
        End With
    End Sub

    ''' <summary>
    ''' Gives widths to consecutive columns starting at FirstCol; for example, FirstCol 3 with
    ''' widths 10 and 20 sets columns 3 and 4. A FirstCol of zero or less changes nothing.
    ''' </summary>
    Sub xlSetColumnWidth(ByVal xlsheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal FirstCol As Integer, ByVal ParamArray widths() As Double)
        Dim xlCol As Integer = FirstCol
        If xlCol > 0 Then
            With xlsheet
                For Each xlColWidth As Object In widths
                    .Columns(xlCol).ColumnWidth = xlColWidth
                    xlCol = xlCol + 1
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Applies one horizontal alignment to every column number listed in Colum.
    ''' </summary>
    Sub xlSetColumnAlign(ByVal xlSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal xlAlign As Integer, ByVal ParamArray Colum() As Double)
        For Each xlColNo As Object In Colum
            xlSheet.Columns(xlColNo).HorizontalAlignment = xlAlign
        Next
    End Sub

    ''' <summary>
    ''' Puts strClip on the clipboard and pastes it with its top-left cell at column A of row
    ''' xlPasteNextPosition. The clipboard is cleared before and after, so anything the user had
    ''' copied is lost.
    ''' </summary>
    Sub xlPaste(ByVal xlSheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal strClip As String, ByVal xlPasteNextPosition As Integer)
        Clipboard.Clear()
        Clipboard.SetText(strClip)
        xlSheet.Range("A" & xlPasteNextPosition).Select()
        xlSheet.Paste()
        Clipboard.Clear()
    End Sub

    Sub xlSave(xlApp As Microsoft.Office.Interop.Excel.Application, xlBook As Microsoft.Office.Interop.Excel.Workbook, xlsheet As Microsoft.Office.Interop.Excel.Worksheet, Optional ByVal toPrint As Boolean = False, Optional ByVal previewCaption As String = "Print Preview", Optional ByVal showPreview As Boolean = True)
        On Error GoTo L0
        ' Removes any earlier Temp.xls so the SaveAs calls below write a fresh file.
        If Dir(prnDir & "Temp.xls") <> "" Then Kill(prnDir & "Temp.xls")

        ' When printing, Excel is made visible only for the preview or print, then hidden again,
        ' and a Temp.xls copy is kept.
        If toPrint Then
            xlApp.Visible = True
            xlApp.Application.Caption = previewCaption
            xlApp.ActiveWindow.Caption = ""
            If showPreview Then
                xlsheet.PrintPreview(True)
            Else
                xlsheet.PrintOut()
            End If
            xlApp.Visible = False
            xlsheet.SaveAs(prnDir & "Temp.xls")
        Else
            ' When not printing, the sheet is first saved as Temp.xls and then the user is asked
            ' for a file name.
            xlsheet.SaveAs(prnDir & "Temp.xls")
            On Error GoTo L0
            Dim xlBookSave As New SaveFileDialog
            xlBookSave.Filter = "*.xls(Excel)|*.xls"
            xlBookSave.ShowDialog()
            ' A cancelled dialog leaves FileName empty, so the workbook is saved, closed and Excel
            ' quit only when a name was chosen.
            If String.IsNullOrEmpty(xlBookSave.FileName) = False Then
                xlBookSave.Filter = "All Files|*.*"
                xlsheet.SaveAs(xlBookSave.FileName)
                xlBook.Close()
                xlApp.Quit()
                xlsheet = Nothing
                xlBook = Nothing
                xlApp = Nothing
            End If
        End If
        ' Reached on both branches after success; it kills every EXCEL process, not only the one
        ' this code opened.
        closeExcelApplication()
        Exit Sub
' Any error raised after the On Error statement jumps here, and its number is passed on for
' cleanup.
L0:
        xlErrorTrap(xlApp, xlBook, xlsheet, Err.Number)
    End Sub

    ''' <summary>
    ''' Reports the error through errorTrap unless errNo is 32755, then closes the workbook and
    ''' quits Excel in every case.
    ''' </summary>
    Sub xlErrorTrap(xlApp As Microsoft.Office.Interop.Excel.Application, xlBook As Microsoft.Office.Interop.Excel.Workbook, xlsheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal errNo As Double)
        If errNo <> 32755 Then
            errorTrap(CStr(Err.Number), "Item")
        End If
        xlBook.Close()
        xlApp.Quit()
        xlApp = Nothing
        xlBook = Nothing
        xlsheet = Nothing
    End Sub

    Sub xlSetBold(ByVal xlsheet As Microsoft.Office.Interop.Excel.Worksheet, ByVal StartCell As String, ByVal EndCell As String)
        xlsheet.Range(StartCell, EndCell).Font.Bold = True
    End Sub

    ''' <summary>
    ''' Turns a 1-based column number into its letter name. Up to 26 it gives one letter. Above 26,
    ''' the quotient and remainder by 26 give two letters, and a zero remainder borrows one from the
    ''' first letter to give Z: 28 gives 1 and 2, which is AB, while 52 gives 2 and 0, which is AZ.
    ''' </summary>
    Function getExcelColumnChar(ByVal col As Integer) As String
        Dim intMod As Integer = Int(col / 26)
        Dim sMod As Integer = col Mod 26
        If col > 26 Then
            If sMod <> 0 Then
                getExcelColumnChar = Chr(intMod + 64) & Chr(sMod + 64)
            Else
                getExcelColumnChar = Chr((intMod - 1) + 64) & "Z"
            End If
        Else
            getExcelColumnChar = Chr(col + 64)
        End If
    End Function

    ''' <summary>
    ''' Ends every running process named EXCEL, which also closes any workbooks open in those
    ''' processes without saving them.
    ''' </summary>
    Sub closeExcelApplication()
        For Each prcs As Process In Process.GetProcessesByName("EXCEL")
            prcs.Kill()
        Next
    End Sub

End Module
