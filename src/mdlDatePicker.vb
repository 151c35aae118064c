Imports System.Windows.Forms
Module mdlDatePicker
    Public Sub uDTPClear(ByVal dtValue As String, ByVal ParamArray DTPickers() As DateTimePicker)
        Dim picker As Object
        ' Each picker receives the same string, converted to a date through late binding.
        For Each picker In DTPickers
            picker.value = dtValue
        Next
    End Sub
End Module
