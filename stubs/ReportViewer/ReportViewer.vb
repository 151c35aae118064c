' Stands in for Microsoft.Reporting.WinForms (Microsoft ReportViewer for Windows Forms, local mode): the
' ReportViewer control, LocalReport, ReportDataSource and ReportParameter, with only the members the program
' uses. It does not draw the report: RefreshReport reads the .rdlc (RDL XML) at ReportPath and shows, as plain
' text in a read-only box, the report's name, each parameter's value and each data set's rows (the report's
' fields as columns). It refuses, as the real one does, a missing report file, a parameter the report does not
' declare, a declared parameter left without a value and a report data set with no data source of its name.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.IO

Namespace Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits Control

        Private ReadOnly box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)}

        Public ReadOnly Property LocalReport As New LocalReport
        Public ReadOnly Property ServerReport As New ServerReport

        Public Sub New()
            Controls.Add(box)
        End Sub

        ''' <summary>What the viewer shows (the rendered report, or the error that stopped it).</summary>
        Public Overrides Property Text As String
            Get
                Return If(box Is Nothing, "", box.Text)
            End Get
            Set(value As String)
                If box IsNot Nothing Then box.Text = value
            End Set
        End Property

        Public Sub Clear()
            box.Text = ""
        End Sub

        Public Sub RefreshReport()
            Try
                box.Text = LocalReport.Render()
            Catch ex As LocalProcessingException
                box.Text = ex.Message
                Throw
            End Try
        End Sub
    End Class

    Public Class LocalReport
        Private path As String
        Private ReadOnly values As New Dictionary(Of String, String)

        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)

        ''' <summary>A new report definition starts with no parameter values.</summary>
        Public Property ReportPath As String
            Get
                Return path
            End Get
            Set(value As String)
                If value <> path Then values.Clear()
                path = value
            End Set
        End Property

        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            Dim declared = Parts(Definition(), "ReportParameter").Select(Function(p) p.@Name).ToList()
            For Each p In parameters
                If p.Name Is Nothing OrElse Not declared.Contains(p.Name) Then
                    Throw New LocalProcessingException("An attempt was made to set a report parameter '" & p.Name & "' that is not defined in this report.")
                End If
            Next
            For Each p In parameters
                values(p.Name) = String.Join(", ", p.Values.Cast(Of String)())
            Next
        End Sub

        Friend Function Render() As String
            Dim report = Definition()
            Dim sb As New Text.StringBuilder()
            sb.AppendLine("Report: " & IO.Path.GetFileNameWithoutExtension(path))
            For Each p In Parts(report, "ReportParameter")
                If Not values.ContainsKey(p.@Name) Then Throw New LocalProcessingException("The '" & p.@Name & "' parameter is missing a value")
                sb.AppendLine(p.@Name & "=" & values(p.@Name))
            Next
            For Each ds In Parts(report, "DataSet")
                Dim source = DataSources.FirstOrDefault(Function(d) d.Name = ds.@Name)
                If source Is Nothing Then Throw New LocalProcessingException("A data source instance has not been supplied for the data source '" & ds.@Name & "'.")
                Dim fields = Parts(ds, "Field").ToList()
                Dim table = TryCast(source.Value, DataTable)
                sb.AppendLine("Data set " & ds.@Name & ":")
                sb.AppendLine(String.Join(" | ", fields.Select(Function(f) f.@Name)))
                If table Is Nothing Then Continue For
                For Each row As DataRow In table.Rows
                    sb.AppendLine(String.Join(" | ", fields.Select(Function(f) Cell(row, Parts(f, "DataField").FirstOrDefault()?.Value))))
                Next
            Next
            Return sb.ToString()
        End Function

        Private Function Definition() As XElement
            If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
                Throw New LocalProcessingException("The report definition for report '" & IO.Path.GetFileNameWithoutExtension(If(path, "")) & "' has not been specified. Could not find file '" & path & "'.")
            End If
            Using s = File.OpenRead(path)
                Return XDocument.Load(s).Root
            End Using
        End Function

        Private Shared Function Parts(parent As XElement, name As String) As IEnumerable(Of XElement)
            Return parent.Descendants().Where(Function(e) e.Name.LocalName = name)
        End Function

        ''' <summary>A field bound to a column the data does not have shows #Error, as in the real report.</summary>
        Private Shared Function Cell(row As DataRow, column As String) As String
            If column Is Nothing OrElse Not row.Table.Columns.Contains(column) Then Return "#Error"
            Return If(IsDBNull(row(column)), "", row(column).ToString())
        End Function
    End Class

    Public Class ServerReport
        Public Property BearerToken As String
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object
    End Class

    Public Class ReportParameter
        Public Property Name As String
        Public ReadOnly Property Values As New StringCollection

        Public Sub New()
        End Sub

        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
    End Class

    Public Class LocalProcessingException
        Inherits Exception

        Public Sub New(detail As String)
            MyBase.New("An error occurred during local report processing. " & detail)
        End Sub
    End Class

End Namespace
