' Shows the due list report: on load the report folder is set, then view binds the due table held
' by rptDueListSummary to rdlcDueList.rdlc and fills the header and filter parameters. Company
' name, address lines and phone are read from registry settings. The information filters and the
' two sort flags come from rptDueListSummary, and the filter captions come from global values, so
' that summary form must be populated first.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient

Public Class rptPreviewDueList
    Private reportPath As String

    Private Sub initForm()
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Clearing the viewer first drops any earlier rendering before a new definition and data
    ''' source are loaded.
    ''' </summary>
    Private Sub view()
        rvDueList.Clear()
        Dim rds As New ReportDataSource
        Dim rdsChild As New ReportDataSource
        Dim sda As New SqlDataAdapter
        Dim scd As New SqlCommand
        Dim dt As New DataTable
        Dim strCompany As String = ""
        Dim strAddress As String = " "
        Dim strAddress2 As String = " "
        Dim strAddress3 As String = " "
        Dim strAddress4 As String = " "
        Dim strAddress5 As String = ""
        Dim strAddress6 As String = ""

        rds = New ReportDataSource

        ' The initial values are replaced here by registry values. strAddress5 is built below as
        ' the joined address, and strAddress6 carries the phone.
        strCompany = getRegistry("COMPANYNAME")
        strAddress = getRegistry("ADDRESS")
        strAddress2 = getRegistry("ADDRESS2")
        strAddress3 = getRegistry("ADDRESS3")
        strAddress4 = getRegistry("ADDRESS4")
        strAddress6 = getRegistry("PHONE")

        With rds
            .Name = "dsDueLst"
            dt = rptDueListSummary.dueDt
            .Value = dt

            rvDueList.LocalReport.DataSources.Clear()

            rvDueList.LocalReport.ReportPath = reportPath & "rdlcDueList.rdlc"

            rvDueList.LocalReport.DataSources.Add(rds)

            ' Each non-empty address part is added with a leading space, and one trailing space is
            ' added at the end. For example, "12 Main", "", "Town", "" gives " 12 Main Town ". If
            ' all four parts are empty, the parameter is an empty string.
            If strAddress <> "" Then
                strAddress5 = strAddress5 + " " + strAddress
            End If
            If strAddress2 <> "" Then
                strAddress5 = strAddress5 + " " + strAddress2
            End If

            If strAddress3 <> "" Then
                strAddress5 = strAddress5 + " " + strAddress3
            End If

            If strAddress4 <> "" Then
                strAddress5 = strAddress5 + " " + strAddress4
            End If

            If strAddress5 <> "" Then
                strAddress5 = strAddress5 + " "
            End If

            Dim paramCompanyName As New ReportParameter("strCompany", strCompany)
            Dim paramAddress As New ReportParameter("strAddress", strAddress5)
            ' The phone is passed as stored, with no label added.
            Dim paramPhone As New ReportParameter("strPhone", strAddress6)

            Dim paramInfor1 As New ReportParameter("strInfo4", rptDueListSummary.strInfo4)
            Dim paramInfor2 As New ReportParameter("strInfo5", rptDueListSummary.strInfo5)
            Dim paramInfor3 As New ReportParameter("strInfo6", rptDueListSummary.strInfo6)

            Dim paramInfor1Name As New ReportParameter("strInfo4Name", gInfo4Caption)
            Dim paramInfor2Name As New ReportParameter("strInfo5Name", gInfo5Caption)
            Dim paramInfor3Name As New ReportParameter("strInfo6Name", gInfo6Caption)

            ' ReportParameter values are strings, so the sort flags are converted with CStr, and
            ' the report receives them as text.
            Dim paramSortByMemebershipNo As New ReportParameter("blnSortByMemebershipNo", CStr(rptDueListSummary.SortByMemebershipNo))
            Dim paramSortByName As New ReportParameter("blnSortByName", CStr(rptDueListSummary.SortByName))

            rvDueList.LocalReport.SetParameters(New ReportParameter() {paramCompanyName, paramAddress, paramPhone, paramInfor1, paramInfor2, paramInfor3, paramInfor1Name, paramInfor2Name, paramInfor3Name, paramSortByMemebershipNo, paramSortByName})
            rvDueList.RefreshReport()
        End With
    End Sub

    Private Sub rptPreviewDueList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' reportPath must be set before view runs, because view appends the RDLC file name to
            ' it.
            reportPath = Application.StartupPath + "\\Rdlc\\"
            initForm()
            view()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
