''' <summary>
''' Loads a Crystal Reports file from the CrystalDesigners folder under the application's startup
''' path, binds it to a DataSet and shows it maximized in the shared report viewer form, as a child
''' of MainMenu. Each Hashtable entry becomes a report parameter with one discrete value converted
''' to a string. When the first table of the DataSet has no rows, no report is loaded and only a "No
''' data found" message is shown.
''' </summary>
Module mdlCrystal

    Public Sub showViewer(ByVal report As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal ds As DataSet, ByVal rptFileName As String, Optional ByVal htParams As Hashtable = Nothing)
        Dim PFields As New CrystalDecisions.Shared.ParameterFields
        Dim PField As New CrystalDecisions.Shared.ParameterField
        Dim PVal As New CrystalDecisions.Shared.ParameterDiscreteValue

        If ds.Tables(0).Rows.Count > 0 Then
            rptFileName = Application.StartupPath & "\CrystalDesigners\" & rptFileName
            report.Load(rptFileName)
            report.SetDataSource(ds)
            If Not (IsNothing(htParams)) Then
                Dim enum1 As IDictionaryEnumerator
                enum1 = htParams.GetEnumerator
                While enum1.MoveNext
                    Dim de As DictionaryEntry = enum1.Current
                    PField = New CrystalDecisions.Shared.ParameterField
                    PField.ParameterFieldName = de.Key.ToString
                    PVal = New CrystalDecisions.Shared.ParameterDiscreteValue
                    PVal.Value = de.Value.ToString
                    PField.CurrentValues.Add(PVal)
                    PFields.Add(PField)
                End While
            End If
            With frmReportViewer
                .MdiParent = MainMenu
                .Show()
                .BringToFront()
                .WindowState = FormWindowState.Maximized
                With .rptViewer
                    ' The wait cursor covers only the assignment of the report source and the
                    ' viewer's Show.
                    .UseWaitCursor = True
                    .ShowExportButton = True
                    .ShowGroupTreeButton = False
                    .ShowPrintButton = True
                    .ShowRefreshButton = False
                    .ShowParameterPanelButton = False
                    .ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
                    ' Parameters are attached to the viewer rather than to the report document,
                    ' and they are set before the report source.
                    .ParameterFieldInfo = PFields
                    .ReportSource = report
                    .Show()
                    .UseWaitCursor = False
                End With
            End With
        Else
            uMsgI("No data found")
        End If
        PFields = Nothing
        PField = Nothing
        PVal = Nothing

    End Sub

End Module
