' Stands in for SAP Crystal Reports for .NET: ReportDocument/ReportClass (CrystalDecisions.CrystalReports.Engine),
' the parameter classes (CrystalDecisions.Shared), ICachedReport (CrystalDecisions.ReportSource) and the
' CrystalReportViewer control (CrystalDecisions.Windows.Forms), with only the members the program uses. It does
' not draw the report: Load reads a plain report file (XML: <Report Name=".."> with <Section Name=".."/> and
' <Table Name=".."><Field Name=".."/>..</Table>), and the viewer shows, as plain text in a read-only box, the
' report's name, its parameter values and the rows of each of its tables taken from the DataSet given to
' SetDataSource.
Imports System.ComponentModel
Imports System.IO

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private definition As XElement
        Private data As DataSet

        Public ReadOnly Property ReportDefinition As New ReportDefinition

        Public Sub Load(filename As String)
            ' A missing file throws FileNotFoundException in this stub, whereas the library's Load
            ' throws its own LoadSaveReportException for an invalid report path.
            If Not File.Exists(filename) Then Throw New FileNotFoundException("Load report failed. Invalid report file path.", filename)
            Using s = File.OpenRead(filename)
                definition = XDocument.Load(s).Root
            End Using
            ReportDefinition.Sections.Clear()
            For Each e In definition.Elements("Section")
                ReportDefinition.Sections.Add(New Section With {.Name = e.@Name})
            Next
        End Sub

        Public Sub SetDataSource(dataSet As DataSet)
            If definition Is Nothing Then Throw New InvalidOperationException("Load report failed.")
            data = dataSet
        End Sub

        ''' <summary>The report as text: its name, the parameter values, then each table's rows.</summary>
        Friend Function Render(parameters As [Shared].ParameterFields) As String
            If definition Is Nothing Then Throw New InvalidOperationException("Load report failed.")
            Dim sb As New Text.StringBuilder()
            sb.AppendLine("Report: " & definition.@Name)
            If parameters IsNot Nothing Then
                For Each p In parameters
                    sb.AppendLine(p.ParameterFieldName & "=" & String.Join(", ", p.CurrentValues.OfType(Of [Shared].ParameterDiscreteValue)().Select(Function(v) CStr(v.Value))))
                Next
            End If
            For Each t In definition.Elements("Table")
                Dim table = If(data Is Nothing OrElse Not data.Tables.Contains(t.@Name), Nothing, data.Tables(t.@Name))
                If table Is Nothing Then Throw New InvalidOperationException("Database logon failed: no data for table '" & t.@Name & "'.")
                Dim fields = t.Elements("Field").Select(Function(f) f.@Name).ToList()
                sb.AppendLine("Table " & t.@Name & ":")
                sb.AppendLine(String.Join(" | ", fields))
                For Each row As DataRow In table.Rows
                    sb.AppendLine(String.Join(" | ", fields.Select(Function(f) If(Not table.Columns.Contains(f), "#Error", If(IsDBNull(row(f)), "", row(f).ToString())))))
                Next
            Next
            Return sb.ToString()
        End Function
    End Class

    ''' <summary>Base of the typed report classes the report designer generates.</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    Public Class Section
        Public Property Name As String
    End Class

End Namespace

Namespace CrystalDecisions.[Shared]

    Public Class ParameterFields
        Inherits List(Of ParameterField)
    End Class

    Public Class ParameterField
        Public Property ParameterFieldName As String
        Public ReadOnly Property CurrentValues As New ParameterValues
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterValue)
    End Class

    Public MustInherit Class ParameterValue
    End Class

    Public Class ParameterDiscreteValue
        Inherits ParameterValue

        Public Property Value As Object
    End Class

    ''' <summary>
    ''' ExportOptions has no members in this stub, unlike the library class, which carries the
    ''' export format and destination settings.
    ''' </summary>
    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable As Boolean
        Property ShareDBLogonInfo As Boolean
        Property CacheTimeOut As TimeSpan
        Function CreateReport() As CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(request As [Shared].RequestContext) As String
    End Interface

    Public Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    Public Enum ToolPanelViewType
        None
        GroupTree
        ParameterPanel
    End Enum

    Public Class CrystalReportViewer
        Inherits Control

        Private ReadOnly box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
            .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 9)}
        Private source As Object
        Private parameters As [Shared].ParameterFields

        Public Property ShowExportButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowPrintButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowParameterPanelButton As Boolean = True
        Public Property ToolPanelView As ToolPanelViewType = ToolPanelViewType.GroupTree

        Public Sub New()
            Controls.Add(box)
        End Sub

        ''' <summary>What the viewer shows.</summary>
        Public Overrides Property Text As String
            Get
                Return If(box Is Nothing, "", box.Text)
            End Get
            Set(value As String)
                If box IsNot Nothing Then box.Text = value
            End Set
        End Property

        Public Property ParameterFieldInfo As [Shared].ParameterFields
            Get
                Return parameters
            End Get
            Set(value As [Shared].ParameterFields)
                parameters = value
                Display()
            End Set
        End Property

        Public Property ReportSource As Object
            Get
                Return source
            End Get
            Set(value As Object)
                source = value
                Display()
            End Set
        End Property

        Private Sub Display()
            Dim report = TryCast(source, CrystalReports.Engine.ReportDocument)
            box.Text = If(report Is Nothing, "", report.Render(parameters))
        End Sub
    End Class

End Namespace
