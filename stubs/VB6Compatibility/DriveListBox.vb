' Stands in for Microsoft.VisualBasic.Compatibility.VB6.DriveListBox (VB6 compatibility library):
' a drop-down list of this machine's drives (on Linux, its mount roots such as "/").
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class DriveListBox
        Inherits ComboBox

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Dim current As String = Path.GetPathRoot(Environment.CurrentDirectory)
            For Each d As DriveInfo In DriveInfo.GetDrives()
                If d.IsReady Then
                    Items.Add(d.Name)
                    If String.Equals(d.Name, current, StringComparison.OrdinalIgnoreCase) Then SelectedIndex = Items.Count - 1
                End If
            Next
        End Sub

    End Class

End Namespace
