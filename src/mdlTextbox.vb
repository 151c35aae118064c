''' <summary>
''' Helpers for form controls: clearing several text boxes at once, filtering key presses so a box
''' takes only a number, and loading a picture into a PictureBox. The key filter is meant to be
''' called from a KeyPress handler, and it refuses a key by setting e.Handled.
''' </summary>
Module mdlTextbox

    Sub uTxtClear(ByVal ParamArray textBoxes() As TextBox)
        For Each t As TextBox In textBoxes
            t.Text = ""
        Next
    End Sub

    ''' <summary>
    ''' Lets only digits and control keys through; with onlyDigits False, also one decimal point with
    ''' up to decimals places after it.
    ''' </summary>
    Sub decimalTextBox(ByVal txt As Object, ByVal onlyDigits As Boolean, ByVal e As KeyPressEventArgs, Optional ByVal decimals As Integer = 2, Optional ByVal allowMinus As Boolean = False)
        Dim text As String = txt.Text
        If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then
            Dim dot As Integer = text.IndexOf(".")
            ' A digit after the point is refused once there are decimals places. With decimals 2
            ' and "12.34", the dot is at 2 and 5 - 2 = 3 > 2, so a digit typed at the end is
            ' blocked. A digit that replaces a selection is still let through.
            If Char.IsDigit(e.KeyChar) AndAlso dot >= 0 AndAlso txt.SelectionStart > dot AndAlso text.Length - dot > decimals AndAlso txt.SelectionLength = 0 Then e.Handled = True
        ElseIf e.KeyChar = "." AndAlso Not onlyDigits AndAlso decimals > 0 AndAlso Not text.Contains(".") Then
        ElseIf e.KeyChar = "-" AndAlso allowMinus AndAlso txt.SelectionStart = 0 AndAlso Not text.Contains("-") Then
        Else
            e.Handled = True
        End If
    End Sub

    Sub AutosizeImage(ByVal imagePath As String, ByVal picture As PictureBox, ByVal sizeMode As PictureBoxSizeMode)
        Using source As Image = Image.FromFile(imagePath)
            ' Copying into a new Bitmap lets Using dispose the loaded image, which frees the file
            ' that Image.FromFile holds open.
            picture.Image = New Bitmap(source)
        End Using
        ' Zoom is forced only for an image larger than the box; a smaller one keeps the caller's
        ' mode.
        If picture.Image.Width > picture.Width OrElse picture.Image.Height > picture.Height Then
            picture.SizeMode = PictureBoxSizeMode.Zoom
        Else
            picture.SizeMode = sizeMode
        End If
    End Sub

End Module
