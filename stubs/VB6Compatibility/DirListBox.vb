' Stands in for Microsoft.VisualBasic.Compatibility.VB6.DirListBox (VB6 compatibility library):
' lists the folders from the root down to Path and the folders inside Path; double-click opens one.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class DirListBox
        Inherits ListBox

        Private currentPath As String
        Private ReadOnly itemPaths As New List(Of String)

        Public Event Change As EventHandler

        Public Sub New()
            Path = Environment.CurrentDirectory
        End Sub

        ' Setting a folder that does not exist throws, as the VB6 control does.
        Public Property Path As String
            Get
                Return currentPath
            End Get
            Set(ByVal value As String)
                Dim full As String = IO.Path.GetFullPath(value)
                If full.Length > IO.Path.GetPathRoot(full).Length Then full = full.TrimEnd(IO.Path.DirectorySeparatorChar, IO.Path.AltDirectorySeparatorChar)
                If Not Directory.Exists(full) Then Throw New DirectoryNotFoundException("Path not found: " & value)
                Dim changed As Boolean = Not String.Equals(full, currentPath)
                currentPath = full
                Fill()
                If changed Then RaiseEvent Change(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Fill()
            Dim chain As New List(Of String)
            Dim d As New DirectoryInfo(currentPath)
            Do While d IsNot Nothing
                chain.Insert(0, d.FullName)
                d = d.Parent
            Loop
            BeginUpdate()
            Items.Clear()
            itemPaths.Clear()
            For i As Integer = 0 To chain.Count - 1
                Add(chain(i), i)
            Next
            Dim subDirs As New List(Of String)
            Try
                subDirs.AddRange(Directory.GetDirectories(currentPath))
            Catch ex As UnauthorizedAccessException
            End Try
            subDirs.Sort(StringComparer.OrdinalIgnoreCase)
            For Each s As String In subDirs
                Add(s, chain.Count)
            Next
            ' Ancestors and the current folder are ordinary items here, so the current folder sits
            ' at index chain.Count - 1, unlike VB6, where the current folder has ListIndex -1 and
            ' ListCount counts only its subfolders.
            SelectedIndex = chain.Count - 1
            EndUpdate()
        End Sub

        Private Sub Add(ByVal folder As String, ByVal depth As Integer)
            Dim name As String = IO.Path.GetFileName(folder.TrimEnd(IO.Path.DirectorySeparatorChar))
            If name = "" Then name = folder
            Items.Add(New String(" "c, depth * 2) & name)
            itemPaths.Add(folder)
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then Path = itemPaths(SelectedIndex)
        End Sub

    End Class

End Namespace
