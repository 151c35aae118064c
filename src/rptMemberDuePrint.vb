' Shows the member-due report in a ReportViewer, taking its rows and filter text from shared
' members of frmMemberDueList. On load, the RDLC folder is set first, because viewReport builds
' the report file path from it.
Imports Microsoft.Reporting.WinForms
Public Class rptMemberDuePrint
    Dim strCompany As String
    Dim reportPath As String

    Private Sub viewReport()
        Dim ds As ReportDataSource = New ReportDataSource
        ds.Name = "dsMemberDue"

        ' The strInstallment flag chooses the table: "All" uses the full due list, "Not All" the
        ' installment list, and any other value leaves Value unassigned.
        If frmMemberDueList.strInstallment = "All" Then
            ds.Value = frmMemberDueList.dtMemberDue
        ElseIf frmMemberDueList.strInstallment = "Not All" Then
            ds.Value = frmMemberDueList.dtInstallment
        End If

        ' Clearing first keeps sources from piling up if the report is built again.
        rvMemberDue.LocalReport.DataSources.Clear()
        rvMemberDue.LocalReport.ReportPath = reportPath & "rdlcMemberDue.rdlc"

        rvMemberDue.LocalReport.DataSources.Add(ds)

        Dim strPhone As String

        ' An empty phone gives an empty parameter, so no bare "Ph No :" label is printed.
        If gPhone = String.Empty Then
            strPhone = String.Empty
        Else
            strPhone = "Ph No : " & gPhone
        End If

        Dim p1 As New ReportParameter("strCompany", gCompanyName)
        Dim p2 As New ReportParameter("strAddress", gAddress1)
        Dim p3 As New ReportParameter("strPhone", strPhone)

        Dim p4 As New ReportParameter("strMemberNameCriteria", frmMemberDueList.strNameCriteria)
        Dim p5 As New ReportParameter("strMembershipNoCriteria", frmMemberDueList.strMembershipNoCriteria)
        Dim p6 As New ReportParameter("strInstallmentCriteria", frmMemberDueList.strInstallmentCriteria)

        ' The parameters are set after ReportPath has loaded the report.
        rvMemberDue.LocalReport.SetParameters(New ReportParameter() {p1, p2, p3, p4, p5, p6})
        rvMemberDue.RefreshReport()
    End Sub

    Private Sub rptMemberDuePrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)

            reportPath = Application.StartupPath & "\\Rdlc\\"
            viewReport()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
