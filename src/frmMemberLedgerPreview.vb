''' <summary>
''' Shows a member ledger report in the rvMemberLedger viewer, built from data already held on the
''' rptMemberLedger form. That form's filter fields become header text, its dt table becomes the
''' report dataset, and the first row of its dtOpen table supplies the opening amount. Company name,
''' address lines and phone come from getRegistry. On Load the form sets the RDLC folder and then
''' calls view, so whatever rptMemberLedger holds at that moment is what gets printed.
''' </summary>
Public Class frmMemberLedgerPreview
    ''' <summary>
    ''' Folder prefix for the RDLC file, set in Load before view joins it with the file name.
    ''' </summary>
    Dim reportPath As String

    Private Sub view()

        ' Clears any previously rendered output before a new source and parameters are attached.
        rvMemberLedger.Clear()

        Dim ReportSource As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource

        Dim SQLDA As New SqlClient.SqlDataAdapter
        Dim SQLCmd As New SqlClient.SqlCommand
        Dim DT As New DataTable
        Dim dtCompany As New DataTable

        Dim strCompany As String = ""
        Dim strAddress As String = " "
        Dim strAddress2 As String = " "
        Dim strAddress3 As String = " "
        Dim strAddress4 As String = " "
        Dim strFinalAddress As String = ""
        Dim strPhone As String = ""
        Dim strCenter As String = ""
        Dim strMemberNo As String = ""
        Dim strMemberName As String = ""
        Dim strFees As String = ""
        ' Stays a single space when the date filter is unchecked.
        Dim strCriteriaDate As String = " "

        strMemberNo = "Membership No: " & rptMemberLedger.txtMembershipNo.Text
        strMemberName = "Name: " & rptMemberLedger.txtName.Text
        strFees = "Fees: " & rptMemberLedger.cboFees.Text

        If rptMemberLedger.chkDate.Checked = True Then
            strCriteriaDate = "From: " & Format(rptMemberLedger.dtpFromDOJ.Value, "dd/MMM/yyyy") & " To: " & Format(rptMemberLedger.dtpToDOJ.Value, "dd/MMM/yyyy")
        End If

        strCompany = getRegistry("COMPANYNAME")
        strAddress = getRegistry("ADDRESS")
        strAddress2 = getRegistry("ADDRESS2")
        strAddress3 = getRegistry("ADDRESS3")
        strAddress4 = getRegistry("ADDRESS4")
        strPhone = getRegistry("PHONE")

        ' Stays 0 when dtOpen has no rows; a DBNull Amount also gives 0, and only row 0 is read.
        Dim dOpeningAmt As Double

        If rptMemberLedger.dtOpen.Rows.Count > 0 Then
            If IsDBNull(rptMemberLedger.dtOpen.Rows(0)("Amount")) = False Then
                dOpeningAmt = rptMemberLedger.dtOpen.Rows(0)("Amount")
            Else
                dOpeningAmt = 0
            End If
        End If

        ReportSource.Name = "dtMemberLedger" 'This refers to the dataset name in the RDLC file
        DT = rptMemberLedger.dt
        ReportSource.Value = DT

        ' Existing sources are removed first, so the report holds exactly one source, named
        ' dtMemberLedger.
        rvMemberLedger.LocalReport.DataSources.Clear()
        rvMemberLedger.LocalReport.ReportPath = reportPath & "rdlcMemberLedger.rdlc"
        rvMemberLedger.LocalReport.DataSources.Add(ReportSource)

        ' Each non-empty address part gets a leading space, and a trailing space closes the
        ' result: with parts "A" and "B" and the other two empty, the result is " A B ".
        If strAddress <> "" Then
            strFinalAddress = strFinalAddress & " " & strAddress
        End If
        If strAddress2 <> "" Then
            strFinalAddress = strFinalAddress & " " & strAddress2
        End If
        If strAddress3 <> "" Then
            strFinalAddress = strFinalAddress & " " & strAddress3
        End If
        If strAddress4 <> "" Then
            strFinalAddress = strFinalAddress & " " & strAddress4
        End If
        If strFinalAddress <> "" Then
            strFinalAddress = strFinalAddress & " "
        End If

        Dim rptparaCompany As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strCompany", strCompany)
        Dim rptparaAddress As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strAddress", strFinalAddress)
        Dim rptparaPhone As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strPhone)
        Dim rptparaMemberNo As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strMemberNo", strMemberNo)
        Dim rptparaMemberName As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strMemberName", strMemberName)
        Dim rptparaFees As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strFees", strFees)
        ' CStr formats the number using the current culture's settings.
        Dim rptparaOpeningAmount As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strOpeningAmount", CStr(dOpeningAmt))
        Dim rptparaCriteriaDate As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("strCriteriaDate", strCriteriaDate)

        ' These names must match the parameters declared in the RDLC file, and all eight are set
        ' in one call before RefreshReport renders.
        rvMemberLedger.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {rptparaCompany, rptparaAddress, rptparaPhone, rptparaMemberNo, rptparaMemberName, rptparaFees, rptparaOpeningAmount, rptparaCriteriaDate})

        rvMemberLedger.RefreshReport()

    End Sub

    Private Sub frmMemberLedgerPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            ' Set before view runs, because view appends the RDLC file name to it.
            reportPath = Application.StartupPath + "\\Rdlc\\"
            view()
        Catch ex As Exception
            ' Failures from loading or rendering are passed to errorTrap as the message text only.
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
