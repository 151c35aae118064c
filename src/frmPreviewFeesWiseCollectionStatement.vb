' Builds and shows a fee-wise collection report in a report viewer. The load handler copies the
' caption, heading, date range, fine/discount choices and column-caption flags from
' frmFeesWiseCollectionStatement into this form's fields and then calls viewDetails. viewDetails
' takes that form's dtTemp rows and, through three passes of per-row queries, fills in each row's
' fee amount, net bill amount and the fee's total for the period. It then sums fine, discount and
' net amount per distinct bill and picks the Details or Summary rdlc. Last, it passes company,
' address, phone, visibility flags and totals to the report as parameters.
Imports System.Data.SqlClient

Public Class frmPreviewFeesWiseCollectionStatement
    ''' <summary>
    ''' Folder holding the rdlc files, set in the load handler to the application startup folder
    ''' plus an Rdlc subfolder; the report file name is appended to it.
    ''' </summary>
    Dim reportPath As String
    Dim cmd As New SqlCommand
    Dim dtFirst As New DataTable
    Dim dt As New DataTable

    ''' <summary>
    ''' The period copied from the selection form; every query in viewDetails restricts BillDate to
    ''' BETWEEN these two dates.
    ''' </summary>
    Dim fromDate As Date
    Dim toDate As Date
    Dim str As String
    Dim dtFees As New DataTable

    ''' <summary>
    ''' Passed to the report as the strBilldate parameter.
    ''' </summary>
    Dim captionBillDate As String = ""
    ''' <summary>
    ''' Starts as "NO" but viewDetails replaces it with frmFeesWiseCollectionStatement.strVisible
    ''' before it is used as strColumnVisible.
    ''' </summary>
    Dim visibleColumnDetails As String = "NO"
    ''' <summary>
    ''' Must be "Details" or "Summary"; for any other value viewDetails sets neither a report path
    ''' nor any parameters.
    ''' </summary>
    Dim caption As String
    Dim heading As String
    ''' <summary>
    ''' Together these two choose which bill column becomes NetAmount in viewDetails.
    ''' </summary>
    Dim checkFine As Boolean
    Dim checkDiscount As Boolean
    ''' <summary>
    ''' Used only by the Details report, to set the strVisibleCap4 to strVisibleCap6 flags.
    ''' </summary>
    Dim showCap4 As Boolean
    Dim showCap5 As Boolean
    Dim showCap6 As Boolean
    Dim dt1 As New DataTable
    ''' <summary>
    ''' Fills the rows with amounts, computes per-bill totals and binds everything to the viewer;
    ''' the fields must already be loaded by the load handler.
    ''' </summary>
    Private Sub viewDetails()

        Dim decTotalFine As Double
        Dim strTotalFine As String = ""
        Dim decTotalDiscount As Double
        Dim strTotalDiscount As String = ""
        Dim decTotalNetAmount As Double
        Dim strTotalNetAmount As String = ""
        Dim dtFirst As New DataTable

        dt = New DataTable
        dt.Clear()
        dt.Dispose()
        dt.Rows.Clear()
        dt.Columns.Clear()
        visibleColumnDetails = frmFeesWiseCollectionStatement.strVisible
        Dim rsource As New Microsoft.Reporting.WinForms.ReportDataSource

        Dim rptParameterCompany, rptParameterPartyAddress, rptParameterPartyPhone, rptParameterVisibleAddress, _
            rptParameterVisiblePhone, rptParameterInvoiceDateCaption, rptParameterColumnSelection, rptParameterReportHeading, _
            rptParameterVisibleFine, rptParameterVisibleDiscount As Microsoft.Reporting.WinForms.ReportParameter

        Dim rptParamTotalFine, rptParamTotalDiscount, rptParamTotalNetAmount As Microsoft.Reporting.WinForms.ReportParameter
        Dim rptparameterVisibleCap4 As Microsoft.Reporting.WinForms.ReportParameter
        Dim rptparameterVisibleCap5 As Microsoft.Reporting.WinForms.ReportParameter
        Dim rptparameterVisibleCap6 As Microsoft.Reporting.WinForms.ReportParameter

        Dim strCompany As String = ""
        Dim strAddress1 As String = " "
        Dim strAddress2 As String = " "
        Dim strAddress3 As String = " "
        Dim strAddress4 As String = " "
        Dim strWholeAddress As String = ""
        Dim strPartyPhone As String
        Dim strVisiblePhone As String = "NO"

        ' The flags sent to the report follow one convention: "YES" is set when the item is empty
        ' or not chosen, here when there is no phone number.
        If gPhone = String.Empty Then
            strPartyPhone = String.Empty
            strVisiblePhone = "YES"
        Else
            strPartyPhone = "Ph No : " & gPhone
        End If
        strCompany = getRegistry("COMPANYNAME")
        strAddress1 = getRegistry("ADDRESS")
        strAddress2 = getRegistry("ADDRESS2")
        strAddress3 = getRegistry("ADDRESS3")
        strAddress4 = getRegistry("ADDRESS4")

        Dim rptParameterVisibleAddress1 As String = "NO"


        Dim visibleFine As String = "NO"
        Dim visibleDiscount As String = "NO"


        ' Rows come from the selection form and must carry BillNo, MemberId, FeesId, FeesName,
        ' Fine and Discount columns, which the queries and the distinct view below read.
        dt = frmFeesWiseCollectionStatement.dtTemp
        dt.Columns.Add("feesAmount", GetType(Decimal))
        dt.Columns.Add("NetAmount", GetType(Decimal))
        dt.Columns.Add("TotalfeesAmt", GetType(Decimal))


        ' First pass: for each row, sums the Amount of the non-cancelled fee lines of that bill,
        ' member and fee within the period. The running sum is written on every inner iteration,
        ' so the last write holds the total; with no matching lines feesAmount stays empty.
        For i As Integer = 0 To dt.Rows.Count - 1
            str = "SELECT FeesName, Amount FROM FeesCollection " & _
                "  INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " & _
                "  INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " & _
                "  INNER JOIN Fees ON FeesCollectionDet.FeesId=Fees.FeesId " & _
                " WHERE CancelStatus='N' AND FeesCollection.BillDate BETWEEN " & _
                sqlDate(fromDate, True) & " AND " & sqlDate(toDate, True) & " AND BillNo =" & _
                dt.Rows(i)("BillNo").ToString() & " AND FeesCollection.MemberId=" & _
                dt.Rows(i)("MemberId") & " AND FeesCollectionDet.FeesId =" & dt.Rows(i)("FeesId")

            dtFees = New DataTable

            dtFees = getDataTable(str, conMember, Nothing)
            Dim feesAmount As Double = 0
            For j = 0 To dtFees.Rows.Count - 1
                feesAmount = Val(CDbl(dtFees.Rows(j)("Amount"))) + Val(feesAmount)
                dt.Rows(i)("feesAmount") = feesAmount.ToString("0.00")
            Next
        Next
        ' Second pass: reads the bill's amounts from the first returned row and derives NetAmount
        ' from the fine and discount choices. Example with TotalAmount 500, Fine 20 and Discount
        ' 30: fine only gives 520, discount only gives 470, neither gives 500, and both give
        ' BillAmount.
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim strDiscount As Double = 0
            Dim strFine As Double = 0
            Dim total As Double = 0

            str = " SELECT BillNo,BillAmount,Fine,Discount,TotalAmount FROM FeesCollection " & _
            " INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " & _
            " WHERE CancelStatus='N' AND BillDate BETWEEN " & _
                sqlDate(fromDate, True) & " AND " & sqlDate(toDate, True) & " AND BillNo = " & _
                dt.Rows(i)("BillNo").ToString() & " AND FeesCollection.MemberId=" & _
                dt.Rows(i)("MemberId")

            dtFees = New DataTable
            dtFees = getDataTable(str, conMember, Nothing)
            ' A bill with no non-cancelled match in the period keeps an empty NetAmount.
            If dtFees.Rows.Count > 0 Then
                If checkFine = True And checkDiscount = True Then
                    dt.Rows(i)("NetAmount") = dtFees.Rows(0)("BillAmount")
                ElseIf checkFine = False And checkDiscount = False Then
                    ' The visibility flags are set only inside a branch, so they stay "NO" if no
                    ' row finds its bill; since checkFine and checkDiscount do not change in the
                    ' loop, every row that is found sets the same flags.
                    visibleDiscount = "YES"
                    visibleFine = "YES"

                    dt.Rows(i)("NetAmount") = dtFees.Rows(0)("TotalAmount")
                ElseIf checkFine = True And checkDiscount = False Then
                    visibleDiscount = "YES"
                    Dim dblfine As Double = CDbl(dtFees.Rows(0)("Fine"))
                    strFine = CDbl(dtFees.Rows(0)("TotalAmount"))
                    total = Val(dblfine) + Val(strFine)
                    dt.Rows(i)("NetAmount") = Val(total).ToString("0.00")

                ElseIf checkFine = False And checkDiscount = True Then
                    visibleFine = "YES"
                    strDiscount = CDbl(dtFees.Rows(0)("Discount"))
                    strFine = CDbl(dtFees.Rows(0)("TotalAmount"))
                    total = Val(strFine) - Val(strDiscount)
                    dt.Rows(i)("NetAmount") = Val(total).ToString("0.00")

                End If
            End If

        Next
        ' Third pass: queries every non-cancelled line of this fee in the period, for any bill or
        ' member, and sums those whose FeesName equals the row's, so each row of a fee shows the
        ' same period total in TotalfeesAmt.
        For i As Integer = 0 To dt.Rows.Count - 1
            str = "SELECT FeesName, Amount FROM FeesCollection " & _
                "  INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " & _
                "  INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " & _
                "  INNER JOIN Fees ON FeesCollectionDet.FeesId=Fees.FeesId " & _
                " WHERE CancelStatus='N' AND FeesCollection.BillDate BETWEEN " & _
                sqlDate(fromDate, True) & " AND " & sqlDate(toDate, True) & _
                  " AND FeesCollectionDet.FeesId =" & dt.Rows(i)("FeesId")

            dtFees = New DataTable

            dtFees = getDataTable(str, conMember, Nothing)
            Dim totalfeesAmount As Double = 0
            For j = 0 To dtFees.Rows.Count - 1
                If dt.Rows(i)("FeesName") = dtFees.Rows(j)("FeesName") Then
                    totalfeesAmount = Val(CDbl(dtFees.Rows(j)("Amount"))) + Val(totalfeesAmount)
                    dt.Rows(i)("TotalfeesAmt") = Val(totalfeesAmount).ToString("0.00")
                End If
            Next
        Next

        dt.AcceptChanges()
        Dim view As New DataView(dt)
        ' Distinct rows on BillNo, Fine, Discount and NetAmount, so a bill listed once per fee is
        ' counted once. Example: bill 7 with two fee rows, each with Fine 10, yields one distinct
        ' row and adds 10 to the fine total, not 20.
        dtFirst = view.ToTable(True, "BillNo", "Fine", "Discount", "NetAmount")

        ' The report is built only when the selection form supplied rows; otherwise the viewer is
        ' cleared and a message is shown.
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dtFirst.Rows.Count - 1
                ' Running totals over the distinct bills, each reformatted to two decimals after
                ' every addition, so the string holds the final total once the loop ends.
                decTotalFine = Val(CStr(dtFirst.Rows(i)("Fine"))) + Val(decTotalFine)
                strTotalFine = Val(decTotalFine).ToString("0.00")

                decTotalDiscount = Val(CStr(dtFirst.Rows(i)("Discount"))) + Val(decTotalDiscount)
                strTotalDiscount = Val(decTotalDiscount).ToString("0.00")

                decTotalNetAmount = Val(CStr(dtFirst.Rows(i)("NetAmount"))) + Val(decTotalNetAmount)
                strTotalNetAmount = Val(decTotalNetAmount).ToString("0.00")
            Next

            ' The data source name has to match the dataset name inside the rdlc for the report to
            ' bind the rows.
            rsource.Name = "dsFeesWiseCollectionStatement"
            rsource.Value = dt
            rptViewerFeesCollectionStatement.LocalReport.DataSources.Clear()
            If caption = "Details" Then
                rptViewerFeesCollectionStatement.LocalReport.ReportPath = reportPath & "rdlcFeeWiseCollectionDetails.rdlc"
            ElseIf caption = "Summary" Then
                rptViewerFeesCollectionStatement.LocalReport.ReportPath = reportPath & "rdlcFeeWiseCollectionSummary.rdlc"
            End If
            rptViewerFeesCollectionStatement.LocalReport.DataSources.Add(rsource)

            Dim internal As String = ""

            If strAddress1 <> "" Then
                internal = internal & " " & strAddress1
            End If
            If strAddress2 <> "" Then
                internal = internal & " " & strAddress2
            End If
            If strAddress3 <> "" Then
                internal = internal & " " & strAddress3
            End If
            If strAddress4 <> "" Then
                internal = internal & " " & strAddress4
            End If
            ' When every address line is empty the address flag becomes "YES", following the same
            ' convention as the phone flag.
            If internal <> "" Then
                internal = internal & " "
            Else
                rptParameterVisibleAddress1 = "YES"
            End If

            rptParameterCompany = New Microsoft.Reporting.WinForms.ReportParameter("strCompany", strCompany)
            rptParameterPartyAddress = New Microsoft.Reporting.WinForms.ReportParameter("strAddress", internal)
            rptParameterPartyPhone = New Microsoft.Reporting.WinForms.ReportParameter("strPhone", strPartyPhone)
            rptParameterVisibleAddress = New Microsoft.Reporting.WinForms.ReportParameter("strVisibleAddress", rptParameterVisibleAddress1)
            rptParameterVisiblePhone = New Microsoft.Reporting.WinForms.ReportParameter("strVisiblePhone", strVisiblePhone)
            rptParameterInvoiceDateCaption = New Microsoft.Reporting.WinForms.ReportParameter("strBilldate", captionBillDate)
            rptParameterColumnSelection = New Microsoft.Reporting.WinForms.ReportParameter("strColumnVisible", visibleColumnDetails)
            rptParameterReportHeading = New Microsoft.Reporting.WinForms.ReportParameter("strReport", heading)
            rptParameterVisibleFine = New Microsoft.Reporting.WinForms.ReportParameter("strVisibleFine", visibleFine)
            rptParameterVisibleDiscount = New Microsoft.Reporting.WinForms.ReportParameter("strVisibleDiscount", visibleDiscount)


            rptParamTotalFine = New Microsoft.Reporting.WinForms.ReportParameter("strTotalFine", strTotalFine)
            rptParamTotalDiscount = New Microsoft.Reporting.WinForms.ReportParameter("strTotalDiscount", strTotalDiscount)
            rptParamTotalNetAmount = New Microsoft.Reporting.WinForms.ReportParameter("strTotalNetAmount", strTotalNetAmount)
            ' The Details report takes 19 parameters, adding three column captions and their three
            ' flags; the Summary report below takes 13 without them.
            If caption = "Details" Then

                Dim rptParameterCAP4 As New Microsoft.Reporting.WinForms.ReportParameter("strInfoCap4", frmFeesWiseCollectionStatement.cap4)
                Dim rptParameterCAP5 As New Microsoft.Reporting.WinForms.ReportParameter("strInfoCap5", frmFeesWiseCollectionStatement.cap5)
                Dim rptParameterCAP6 As New Microsoft.Reporting.WinForms.ReportParameter("strInfoCap6", frmFeesWiseCollectionStatement.cap6)

                Dim visibleCAP4 As String = "NO"
                Dim visibleCAP5 As String = "NO"
                Dim visibleCAP6 As String = "NO"

                ' Across the listed combinations, each visibleCAPn ends up "YES" exactly when
                ' showCapn is False. When all three are True no branch matches and all three stay
                ' "NO".
                If showCap4 = False And showCap5 = False And showCap6 = False Then
                    visibleCAP4 = "YES"
                    visibleCAP5 = "YES"
                    visibleCAP6 = "YES"
                ElseIf showCap4 = True And showCap5 = False And showCap6 = False Then
                    visibleCAP5 = "YES"
                    visibleCAP6 = "YES"
                ElseIf showCap4 = True And showCap5 = True And showCap6 = False Then
                    visibleCAP6 = "YES"
                ElseIf showCap4 = True And showCap5 = False And showCap6 = True Then
                    visibleCAP5 = "YES"
                ElseIf showCap5 = True And showCap4 = False And showCap6 = False Then
                    visibleCAP4 = "YES"
                    visibleCAP6 = "YES"
                ElseIf showCap5 = True And showCap4 = True And showCap6 = False Then
                    visibleCAP6 = "YES"
                ElseIf showCap5 = True And showCap4 = False And showCap6 = True Then
                    visibleCAP4 = "YES"
                ElseIf showCap6 = True And showCap4 = False And showCap5 = False Then
                    visibleCAP4 = "YES"
                    visibleCAP5 = "YES"
                ElseIf showCap6 = True And showCap4 = True And showCap5 = False Then
                    visibleCAP5 = "YES"
                ElseIf showCap6 = True And showCap4 = False And showCap5 = True Then
                    visibleCAP4 = "YES"
                End If

                rptparameterVisibleCap4 = New Microsoft.Reporting.WinForms.ReportParameter("strVisibleCap4", visibleCAP4)
                rptparameterVisibleCap5 = New Microsoft.Reporting.WinForms.ReportParameter("strVisibleCap5", visibleCAP5)
                rptparameterVisibleCap6 = New Microsoft.Reporting.WinForms.ReportParameter("strVisibleCap6", visibleCAP6)

                rptViewerFeesCollectionStatement.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {rptParameterCompany, rptParameterPartyAddress, _
                                                      rptParameterPartyPhone, rptParameterVisibleAddress, rptParameterVisiblePhone, rptParameterInvoiceDateCaption, rptParameterColumnSelection, _
                                                      rptParameterReportHeading, rptParameterCAP4, rptParameterCAP5, rptParameterCAP6, rptParameterVisibleFine, rptParameterVisibleDiscount, _
                                                      rptparameterVisibleCap4, rptparameterVisibleCap5, rptparameterVisibleCap6, rptParamTotalFine, rptParamTotalDiscount, rptParamTotalNetAmount})

            End If
            If caption = "Summary" Then
                rptViewerFeesCollectionStatement.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {rptParameterCompany, rptParameterPartyAddress, _
                                                                              rptParameterPartyPhone, rptParameterVisibleAddress, rptParameterVisiblePhone, rptParameterInvoiceDateCaption, rptParameterColumnSelection, _
                                                                              rptParameterReportHeading, rptParameterVisibleFine, rptParameterVisibleDiscount, rptParamTotalFine, rptParamTotalDiscount, rptParamTotalNetAmount})

            End If
            ' Renders the report only after the path, the data source and the parameters have all
            ' been set.
            rptViewerFeesCollectionStatement.RefreshReport()
        Else
            rptViewerFeesCollectionStatement.Clear()
            uMsgE("No data in the specified condition ")
        End If
    End Sub

    ''' <summary>
    ''' Copies the choices from the selection form before calling viewDetails, because viewDetails
    ''' reads only these fields and that form's dtTemp and strVisible.
    ''' </summary>
    Private Sub frmPreviewFeesWiseCollectionStatement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            reportPath = Application.StartupPath & "\\Rdlc\\"
            rptViewerFeesCollectionStatement.Clear()
            caption = frmFeesWiseCollectionStatement.caption
            heading = frmFeesWiseCollectionStatement.reportHeading
            captionBillDate = frmFeesWiseCollectionStatement.captionBillDate
            fromDate = frmFeesWiseCollectionStatement.fromDate
            toDate = frmFeesWiseCollectionStatement.toDate
            checkFine = frmFeesWiseCollectionStatement.checkFine
            checkDiscount = frmFeesWiseCollectionStatement.checkDiscount
            dt = New DataTable
            showCap4 = frmFeesWiseCollectionStatement.showCap4
            showCap5 = frmFeesWiseCollectionStatement.showCap5
            showCap6 = frmFeesWiseCollectionStatement.showCap6

            viewDetails()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
