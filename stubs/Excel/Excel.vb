' Stands in for Microsoft.Office.Interop.Excel (Excel's COM interop types): the interfaces and
' enums src/mdlExcel.vb declares or calls, shaped as in the interop assembly. Nothing implements
' them; no job calls mdlExcel.
Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlAutomatic = -4105
        xlCenter = -4108
    End Enum

    Public Enum XlBordersIndex
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum

    Public Interface Application
        Property Visible As Boolean
        Property Caption As String
        ReadOnly Property Application As Global.Microsoft.Office.Interop.Excel.Application
        ReadOnly Property ActiveWindow As Window
        Sub Quit()
    End Interface

    Public Interface Window
        Property Caption As Object
    End Interface

    Public Interface Workbook
        Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, Optional ByVal RouteWorkbook As Object = Nothing)
    End Interface

    Public Interface Worksheet
        ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        ReadOnly Property Columns As Range
        Sub Paste(Optional ByVal Destination As Object = Nothing, Optional ByVal Link As Object = Nothing)
        Sub PrintPreview(Optional ByVal EnableChanges As Object = Nothing)
        ''' <summary>
        ''' PrintOut takes no arguments here and SaveAs only a file name, while the interop
        ''' Worksheet.PrintOut also accepts optional From, To, Copies and Preview arguments and
        ''' Worksheet.SaveAs optional FileFormat, Password and further arguments.
        ''' </summary>
        Sub PrintOut()
        Sub SaveAs(ByVal Filename As String)
    End Interface

    Public Interface Range
        Default ReadOnly Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
        Property HorizontalAlignment As Object
        Property VerticalAlignment As Object
        Property WrapText As Object
        ReadOnly Property Font As Font
        ReadOnly Property Borders As Borders
        Sub Merge(Optional ByVal Across As Object = Nothing)
        Function [Select]() As Object
    End Interface

    Public Interface Font
        Property Bold As Object
    End Interface

    Public Interface Borders
        Default ReadOnly Property Item(ByVal Index As XlBordersIndex) As Border
    End Interface

    Public Interface Border
        Property LineStyle As Object
        Property Weight As Object
        Property ColorIndex As Object
    End Interface

End Namespace
