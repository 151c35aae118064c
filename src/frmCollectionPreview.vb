' Fills a local RDLC collection report with data and company details and shows it in rvCollection.
' On load, reportPath is set to the Rdlc folder under the application's startup path, then view
' binds two data sources taken from rptCollectionReport.ds and fourteen parameters before
' refreshing the viewer. Company name, address parts and phone come from getRegistry, while the
' remaining parameter values come from rptCollectionReport fields and the global info captions.
Imports System.Data.SqlClient

Public Class frmCollectionPreview
    Dim reportPath As String
    ''' <summary>
    ''' Set to "YES" only in view, when the first table has rows, and never reset to "NO" there; it
    ''' is sent as the strFeeColl parameter.
    ''' </summary>
    Dim strFeeColl As String = "NO"

    Private Sub view()
        rvCollection.Clear()
        Dim rdsDataSource1 As New Microsoft.Reporting.WinForms.ReportDataSource
        Dim rdsDataSource2 As New Microsoft.Reporting.WinForms.ReportDataSource
        Dim dscmd As New SqlDataAdapter
        Dim sqlcmd As New SqlCommand
        Dim dsCollection As New DataSet
        Dim strCompany As String = ""
        Dim strAddress1 As String = " "
        Dim strAddress2 As String = " "
        Dim strAddress3 As String = " "
        Dim strAddress4 As String = " "
        Dim strAddress5 As String = ""
        Dim strPhone As String = ""

        strCompany = getRegistry("COMPANYNAME")
        strAddress1 = getRegistry("ADDRESS")
        strAddress2 = getRegistry("ADDRESS2")
        strAddress3 = getRegistry("ADDRESS3")
        strAddress4 = getRegistry("ADDRESS4")
        strPhone = getRegistry("PHONE")

        ' These names must match the dataset names declared inside rdlcCollection.rdlc, or the
        ' report cannot find its data.
        rdsDataSource1.Name = "dsCollection"
        rdsDataSource2.Name = "dsMiscCollection"
        dsCollection = rptCollectionReport.ds
        ' The report needs a second table for dsMiscCollection, so an empty one is added when only
        ' one exists; dsCollection points at the same DataSet, so rptCollectionReport.ds gains the
        ' table too.
        If dsCollection.Tables.Count = 1 Then dsCollection.Tables.Add()
        If dsCollection.Tables(0).Rows.Count > 0 Then strFeeColl = "YES"
        rdsDataSource1.Value = dsCollection.Tables(0)
        rdsDataSource2.Value = dsCollection.Tables(1)

        ' Clearing first keeps sources from piling up if view runs again.
        rvCollection.LocalReport.DataSources.Clear()
        rvCollection.LocalReport.ReportPath = reportPath & "rdlcCollection.rdlc"
        rvCollection.LocalReport.DataSources.Add(rdsDataSource1)
        rvCollection.LocalReport.DataSources.Add(rdsDataSource2)

        ' Each non-empty part gets a leading space and the result a trailing one, e.g. ADDRESS "12
        ' Main St" and ADDRESS2 "Town" give " 12 Main St Town "; if all parts are empty it stays
        ' "".
        If strAddress1 <> "" Then strAddress5 &= " " & strAddress1
        If strAddress2 <> "" Then strAddress5 &= " " & strAddress2
        If strAddress3 <> "" Then strAddress5 &= " " & strAddress3
        If strAddress4 <> "" Then strAddress5 &= " " & strAddress4
        If strAddress5 <> "" Then strAddress5 &= " "

        Dim rvp1 As New Microsoft.Reporting.WinForms.ReportParameter("strCompany", strCompany)
        Dim rvp2 As New Microsoft.Reporting.WinForms.ReportParameter("strAddress", strAddress5)
        Dim rvp3 As New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strPhone)
        Dim strInfo4 As New Microsoft.Reporting.WinForms.ReportParameter("strInfo4", rptCollectionReport.strInfo4)
        Dim strInfo5 As New Microsoft.Reporting.WinForms.ReportParameter("strInfo5", rptCollectionReport.strInfo5)
        Dim strInfo6 As New Microsoft.Reporting.WinForms.ReportParameter("strInfo6", rptCollectionReport.strInfo6)
        Dim strFine As New Microsoft.Reporting.WinForms.ReportParameter("strFine", rptCollectionReport.strFine)
        Dim strDiscount As New Microsoft.Reporting.WinForms.ReportParameter("strDiscount", rptCollectionReport.strDiscount)
        Dim strInfo4Name As New Microsoft.Reporting.WinForms.ReportParameter("strInfo4Name", gInfo4Caption)
        Dim strInfo5Name As New Microsoft.Reporting.WinForms.ReportParameter("strInfo5Name", gInfo5Caption)
        Dim strInfo6Name As New Microsoft.Reporting.WinForms.ReportParameter("strInfo6Name", gInfo6Caption)
        Dim strPaymentMode As New Microsoft.Reporting.WinForms.ReportParameter("strPaymentMode", rptCollectionReport.strModeofPayment)
        Dim strMisc As New Microsoft.Reporting.WinForms.ReportParameter("strMisc", rptCollectionReport.strMisc)
        Dim strFeeCollection As New Microsoft.Reporting.WinForms.ReportParameter("strFeeColl", strFeeColl)

        ' Every name here must be declared as a parameter in the RDLC file.
        rvCollection.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {
                                               rvp1, rvp2, rvp3, strInfo4, strInfo5, strInfo6, strFine, strDiscount, strInfo4Name, strInfo5Name,
                                                strInfo6Name, strMisc, strFeeCollection, strPaymentMode})
        rvCollection.RefreshReport()
    End Sub

    Private Sub frmCollectionPreview_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            reportPath = Application.StartupPath & "\\Rdlc\\"
            view()
        Catch ex As Exception
            ' Any exception from the icon, path or report setup is passed to errorTrap instead of
            ' escaping the Load event.
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
