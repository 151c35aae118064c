' Builds and shows the organization member report: on load the report folder is set, then
' viewReport binds the member table held by frmOrganizationReport to a local RDLC report and
' passes the chosen filters as report parameters. Every input comes from frmOrganizationReport's
' default instance, so that form must have filled its member table, filter lists, date ranges and
' status before this form loads. Each filter list becomes one labelled, comma-joined line. When
' the member table has no rows, no report is built and a message is shown instead.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient

Public Class rptOrganizationPrint
    Dim strCompany As String
    Dim reportPath As String

    ''' <summary>
    ''' Builds the report only when the member table has rows. Each of the twelve parameter names
    ''' sent below must be declared in rdlcOrganizationReport.rdlc, because
    ''' LocalReport.SetParameters rejects names the report does not define.
    ''' </summary>
    Private Sub viewReport()
        Dim rds As New ReportDataSource

        ' Each string starts empty, so a filter with no selections reaches the report as an empty
        ' parameter rather than a bare label.
        Dim strArea As String = ""
        Dim strDistrict As String = ""
        Dim strInformation1 As String = ""
        Dim strInformation2 As String = ""
        Dim strInformation3 As String = ""
        Dim strMemberTypeList As String = ""
        Dim strDOJ As String = ""
        Dim strDOR As String = ""


        If frmOrganizationReport.dtMember.Rows.Count > 0 Then
            ' The data source name must match the dataset name inside the RDLC file. Clearing
            ' first keeps a rerun from leaving an older source bound alongside the new one.
            rds.Name = "dsOrganizationReport"
            rds.Value = frmOrganizationReport.dtMember

            rvOrganizationReport.LocalReport.DataSources.Clear()

            rvOrganizationReport.LocalReport.ReportPath = reportPath & "rdlcOrganizationReport.rdlc"

            rvOrganizationReport.LocalReport.DataSources.Add(rds)

            ' For example, AreaList {"North", "South"} builds "North,South,". TrimEnd then drops
            ' the trailing comma, giving "Area:North,South".
            If frmOrganizationReport.AreaList.Count > 0 Then
                For i = 0 To frmOrganizationReport.AreaList.Count - 1
                    strArea = strArea + frmOrganizationReport.AreaList(i) + ","
                Next
                strArea = strArea.TrimEnd(",")
                strArea = "Area:" + strArea
            End If
            If frmOrganizationReport.DistrictList.Count > 0 Then
                For i = 0 To frmOrganizationReport.DistrictList.Count - 1
                    strDistrict = strDistrict + frmOrganizationReport.DistrictList(i) + ","
                Next
                strDistrict = strDistrict.TrimEnd(",")
                strDistrict = "District:" & strDistrict
            End If
            If frmOrganizationReport.Information1List.Count > 0 Then
                For i = 0 To frmOrganizationReport.Information1List.Count - 1
                    strInformation1 = strInformation1 + frmOrganizationReport.Information1List(i) + ","
                Next
                ' The label for this line comes from the INFORMATION1CAPTION registry setting
                ' rather than a fixed word. The second and third information lists do the same
                ' with their own keys.
                Dim strInfo1 As String = getRegistry("INFORMATION1CAPTION")

                strInformation1 = strInformation1.TrimEnd(",")
                strInformation1 = strInfo1 + ":" & strInformation1

            End If

            If frmOrganizationReport.Information2List.Count > 0 Then
                For i = 0 To frmOrganizationReport.Information2List.Count - 1
                    strInformation2 = strInformation2 + frmOrganizationReport.Information2List(i) + ","
                Next

                Dim strInfo2 As String = getRegistry("INFORMATION2CAPTION")
                strInformation2 = strInformation2.TrimEnd(",")

                strInformation2 = strInfo2 + ":" & strInformation2
            End If


            If frmOrganizationReport.Information3List.Count > 0 Then
                For i = 0 To frmOrganizationReport.Information3List.Count - 1
                    strInformation3 = strInformation3 + frmOrganizationReport.Information3List(i) + ","
                Next

                Dim strInfo3 As String = getRegistry("INFORMATION3CAPTION")
                strInformation3 = strInformation3.TrimEnd(",")

                strInformation3 = strInfo3 + ":" & strInformation3

            End If


            If frmOrganizationReport.MemberTypeList.Count > 0 Then
                For i = 0 To frmOrganizationReport.MemberTypeList.Count - 1
                    strMemberTypeList = strMemberTypeList + frmOrganizationReport.MemberTypeList(i) + ","
                Next

                strMemberTypeList = strMemberTypeList.TrimEnd(",")
                strMemberTypeList = "MemberType:" & strMemberTypeList
            End If

            ' The joining date range is printed only when both ends are non-empty. With one end
            ' missing, the parameter stays empty.
            strDOJ = ""
            If frmOrganizationReport.FromDOJ.ToString <> "" And frmOrganizationReport.ToDOJ.ToString <> "" Then
                strDOJ = "Joining Date From " & frmOrganizationReport.FromDOJ & " To " & frmOrganizationReport.ToDOJ
            End If

            If frmOrganizationReport.FromDOR <> "" And frmOrganizationReport.ToDOR <> "" Then
                strDOR = "Releaving Date From " & frmOrganizationReport.FromDOR & " To " & frmOrganizationReport.ToDOR
            End If

            Dim strPhone As String

            ' An empty gPhone gives an empty parameter, so the report never shows the "Ph No :"
            ' label without a number.
            If gPhone = String.Empty Then
                strPhone = String.Empty
            Else
                strPhone = "Ph No : " & gPhone
            End If

            Dim CompanyParameter As ReportParameter = New ReportParameter("strCompany", gCompanyName)
            Dim addressParameter As ReportParameter = New ReportParameter("strAddress", gAddress1)
            Dim PhoneParameter As ReportParameter = New ReportParameter("strPhone", strPhone)
            Dim AreaParameter As ReportParameter = New ReportParameter("strArea", strArea)
            Dim DistrictParameter As ReportParameter = New ReportParameter("strDistrict", strDistrict)
            Dim Information1Parameter As ReportParameter = New ReportParameter("strInformation1", strInformation1)
            Dim Information2Parameter As ReportParameter = New ReportParameter("strInformation2", strInformation2)
            Dim Information3Parameter As ReportParameter = New ReportParameter("strInformation3", strInformation3)
            Dim MemberTypeListParameter As ReportParameter = New ReportParameter("strMemberTypeList", strMemberTypeList)
            Dim strDOJParameter As ReportParameter = New ReportParameter("strDOJ", strDOJ)
            Dim strDORParameter As ReportParameter = New ReportParameter("strDOR", strDOR)
            Dim strStatus As ReportParameter = New ReportParameter("strStatus", frmOrganizationReport.Status.ToString)


            ' The parameters are set after the report path and data source are in place, and
            ' RefreshReport then renders with all three.
            rvOrganizationReport.LocalReport.SetParameters(New ReportParameter() {CompanyParameter, addressParameter, PhoneParameter, AreaParameter, DistrictParameter, Information1Parameter, Information2Parameter, Information3Parameter, MemberTypeListParameter, strDOJParameter, strDORParameter, strStatus})
            rvOrganizationReport.RefreshReport()
        Else
            ' With no rows, the viewer gets no report path or data source, and only the message is
            ' shown.
            uMsgE("No Data for Specified Condition")
        End If
    End Sub



    Private Sub rptOrganizationPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            showTitleIcon(Me)
            ' reportPath must be set before viewReport runs, because viewReport appends the RDLC
            ' file name to it.
            reportPath = Application.StartupPath + "\\Rdlc\\"
            viewReport()

        Catch ex As Exception
            ' Any exception from the setup or from viewReport is passed to errorTrap as its
            ' message text only.
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
