''' <summary>
''' Builds and shows a local RDLC fee-refund report in the rvFeesRefund viewer. On load, the form
''' sets the report folder under the startup path and calls view. view reads the filter choices from
''' rptFeesRefundReport's controls and turns them into caption strings. It uses that form's dt table
''' as the report's only data source and passes company details from getRegistry, with the captions,
''' as report parameters. The state of rptFeesRefundReport when this form loads therefore decides
''' what the report shows.
''' </summary>
Public Class frmFeesRefundPreview

    ''' <summary>
    ''' Folder holding the .rdlc file. Load sets it before calling view, because view appends the
    ''' file name directly to it.
    ''' </summary>
    Dim reportPath As String

    Private Sub view()

        rvFeesRefund.Clear()
        Dim reportDatasource As New Microsoft.Reporting.WinForms.ReportDataSource
        Dim adpt As New SqlClient.SqlDataAdapter
        Dim cmd As New SqlClient.SqlCommand
        Dim dt As New DataTable

        Dim strCompanyName As String = ""
        Dim strAdd1 As String = " "
        Dim strAdd2 As String = " "
        Dim strAdd3 As String = " "
        Dim strAdd4 As String = " "
        Dim strAddress As String = ""
        Dim strPhone As String = ""

        Dim strMemFees As String = ""
        Dim strfee As String = ""
        Dim strstatus As String = ""
        Dim strRefundDate As String = " "

        ' A selected value of -9999 stands for every fee, giving the caption "Fees: All" and
        ' Strfee "All". Any other value shows the fee's text and passes "One".
        If rptFeesRefundReport.cboFees.SelectedValue = -9999L Then
            strMemFees = "Fees: All"
            strfee = "All"
        Else
            strMemFees = "Fees: " & rptFeesRefundReport.cboFees.Text
            strfee = "One"
        End If

        ' If none of the three radio buttons is checked, strstatus stays empty.
        If rptFeesRefundReport.rdbAll.Checked = True Then
            strstatus = "Status: All"
        ElseIf rptFeesRefundReport.rdbCancelled.Checked = True Then
            strstatus = "Status: " & rptFeesRefundReport.rdbCancelled.Text
        ElseIf rptFeesRefundReport.rdbNCancelled.Checked = True Then
            strstatus = "Status: " & rptFeesRefundReport.rdbNCancelled.Text
        End If

        ' When the date filter is off, strRefundDate keeps its single space, so the report gets a
        ' blank caption rather than an empty one.
        If rptFeesRefundReport.chkRefundDate.Checked = True Then
            strRefundDate = "From: " & Format(rptFeesRefundReport.dtpFromDOJ.Value, "dd/MMM/yyyy") & " To: " & Format(rptFeesRefundReport.dtpToDOJ.Value, "dd/MMM/yyyy")
        End If

        strCompanyName = getRegistry("COMPANYNAME")
        strAdd1 = getRegistry("ADDRESS")
        strAdd2 = getRegistry("ADDRESS2")
        strAdd3 = getRegistry("ADDRESS3")
        strAdd4 = getRegistry("ADDRESS4")
        strPhone = getRegistry("PHONE")

        reportDatasource.Name = "dsFeesRefundReport"
        dt = rptFeesRefundReport.dt
        reportDatasource.Value = dt

        ' Clearing before Add leaves exactly one data source, whose name dsFeesRefundReport must
        ' match the dataset name inside the .rdlc.
        rvFeesRefund.LocalReport.DataSources.Clear()
        rvFeesRefund.LocalReport.ReportPath = reportPath & "rdlcFeesRefundReport.rdlc"
        rvFeesRefund.LocalReport.DataSources.Add(reportDatasource)

        ' Each non-empty address line is prefixed by a space. For example, lines "A" and "B" give
        ' " A B", and the step below makes it " A B ". If all four lines are empty, strAddress
        ' stays "".
        If Not strAdd1 = "" Then
            strAddress = strAddress & " " & strAdd1
        End If

        If Not strAdd2 = "" Then
            strAddress = strAddress & " " & strAdd2
        End If

        If Not strAdd3 = "" Then
            strAddress = strAddress & " " & strAdd3
        End If

        If Not strAdd4 = "" Then
            strAddress = strAddress & " " & strAdd4
        End If

        If Not strAddress = "" Then
            strAddress = strAddress + " "
        End If

        Dim strParameter1 As New Microsoft.Reporting.WinForms.ReportParameter("strCompany", strCompanyName)
        Dim strParameter2 As New Microsoft.Reporting.WinForms.ReportParameter("strAddress", strAddress)
        Dim strParameter3 As New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strPhone)
        Dim strParameter7 As New Microsoft.Reporting.WinForms.ReportParameter("Strfee", strfee)
        Dim strParameter8 As New Microsoft.Reporting.WinForms.ReportParameter("strCriteriaFees", strMemFees)
        Dim strParameter9 As New Microsoft.Reporting.WinForms.ReportParameter("strCriteriaStatus", strstatus)
        Dim strParameter10 As New Microsoft.Reporting.WinForms.ReportParameter("strCriteriaDate", strRefundDate)
        ' All seven parameters are set in one call, and their names must match those declared in
        ' the report. RefreshReport then renders the report with these values.
        rvFeesRefund.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {strParameter1, strParameter2, strParameter3, strParameter7, strParameter8, strParameter9, strParameter10})
        rvFeesRefund.RefreshReport()
    End Sub

    Private Sub frmFeesRefundPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            reportPath = Application.StartupPath & "\\Rdlc\\"
            view()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
