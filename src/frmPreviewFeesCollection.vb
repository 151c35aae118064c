' Shows the receipt for one member fees-collection bill in rptViewerFees. The caller sets billNoId
' before Load, which sets the report folder and calls viewReport. It runs two queries, one row per
' fee and one per fee per instalment, sums instalment amounts into each fee's Total, turns the
' instalment names into a range such as "Q1 To Q3", and derives YES/NO flags from fine, discount
' and address before binding all to rdlcFeesCollection.rdlc. A bill with no rows clears the viewer
' and shows a message.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Data.OleDb
Public Class frmPreviewFeesCollection
    Public billNoId As Int64
    Dim reportPath As String
    Dim cmd As New SqlClient.SqlCommand
    Dim dt As New DataTable

    Private Sub viewReport(billNoId As Int64)
        Dim dt7 As New DataTable
        Dim rptMasterDataSource As New ReportDataSource
        Dim fetchDs As New SqlDataAdapter
        Dim companyName As String = ""
        Dim address1 As String = " "
        Dim address2 As String = " "
        Dim address3 As String = " "
        Dim address4 As String = " "
        Dim strmemberAddress As String = ""
        Dim strmemberPayMode As String = ""

        companyName = getRegistry("COMPANYNAME")
        address1 = getRegistry("ADDRESS")
        address2 = getRegistry("ADDRESS2")
        address3 = getRegistry("ADDRESS3")
        address4 = getRegistry("ADDRESS4")

        Dim amount As String
        Dim visibleAdd As String = "NO"
        Dim strMemberAmount As String = ""
        Dim dtInstallment As New DataTable
        Dim installment As String
        Dim visibleFine As String = "NO"
        Dim visibleDiscount As String = "NO"
        Dim visibleFineAndDiscount As String = "NO"

        Dim sql As String = "SELECT DISTINCT BillNo,REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/') AS BillDate,BillTime,TotalAmount,Fine,Discount, BillAmount,MemberName,MembershipNo,FeesName,Fees.FeesId,'' AS Total,'' AS InstallmentName,Fees.SlNo ,PaymentMode FROM FeesCollection  INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId =FeesCollectionDet.BillNoId  INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId  INNER JOIN Fees ON FeesCollectionDet.FeesId=Fees.FeesId  WHERE FeesCollection.BillNoId=" & billNoId & " ORDER BY Fees.SlNo "
        ' The '' AS Total and '' AS InstallmentName columns are text placeholders, Total being
        ' filled in below.
        dt = getDataTable(sql, conMember, Nothing)

        Dim sql2 As String = "SELECT FeesName,Fees.FeesId,'' AS Total,Amount,InstallmentName,Fees.SlNo,Installment.SlNo AS InstOrder FROM FeesCollection  INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId =FeesCollectionDet.BillNoId  INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId  INNER JOIN Fees ON FeesCollectionDet.FeesId=Fees.FeesId   INNER JOIN Installment ON FeesCollectionDet.InstallmentId=Installment.InstallmentId  WHERE FeesCollection.BillNoId=" & billNoId & " ORDER BY InstOrder,Fees.SlNo "
        ' Ordering by instalment order first lets later code take the first and last names as the
        ' range ends.
        dtInstallment = getDataTable(sql2, conMember, Nothing)

        Dim numDetRows As Integer
        Dim totalAmount As Double

        ' Total is rewritten after each matching FeesId, ending at the full sum; amounts 250 and
        ' 300 give "250.00" then "550.00". A fee with no instalment rows keeps an empty Total.
        For i = 0 To dt.Rows.Count - 1
            totalAmount = 0
            For j = 0 To dtInstallment.Rows.Count - 1
                If dt.Rows(i)("FeesId") = dtInstallment.Rows(j)("FeesId") Then
                    totalAmount = Val(CDbl(dtInstallment.Rows(j)("Amount"))) + Val(totalAmount)
                    dt.Rows(i)("Total") = (totalAmount).ToString("#.00")
                End If
            Next
        Next

        Dim view As New DataView(dtInstallment)
        ' Distinct ToTable keeps each name once in order of first appearance, so dt7 follows
        ' InstOrder and numDetRows counts distinct instalments.
        dt7 = view.ToTable(True, "InstallmentName")
        numDetRows = dt7.Rows.Count

        If dt.Rows.Count > 0 Then
            ' Fine and discount are bill-level, read from row 0; each flag is YES when its value
            ' is zero or less, and strVisible is YES only when both are.
            If dt.Rows(0)("Fine") <= 0 Then
                visibleFine = "YES"
            End If

            If dt.Rows(0)("Discount") <= 0 Then
                visibleDiscount = "YES"
            End If

            If visibleFine = "YES" And visibleDiscount = "YES" Then
                visibleFineAndDiscount = "YES"
            End If

            If dt.Rows(0)("PaymentMode") = "C" Then
                strMemberPayMode = "By Cash"
            ElseIf dt.Rows(0)("PaymentMode") = "Q" Then
                strMemberPayMode = "By Cheque"
            ElseIf dt.Rows(0)("PaymentMode") = "B" Then
                strMemberPayMode = "By Bank"
            ElseIf dt.Rows(0)("PaymentMode") = "U" Then
                strmemberPayMode = "By UPI"
            End If

            If dt.Rows.Count > 0 Then
                ' One instalment gives its name. More give the first name, " To ", then the last.
                ' With no instalment rows the instalment text is left empty.
                If numDetRows = 0 Then
                    installment = ""
                ElseIf numDetRows = 1 Then
                    installment = dt7.Rows(0)("InstallmentName").ToString
                Else
                    installment = dt7.Rows(0)("InstallmentName").ToString & " To "
                    ' The loop leaves strMemberAmount at the last name, so Q1, Q2, Q3 give "Q1 To
                    ' Q3".
                    For k = 0 To dt7.Rows.Count - 1
                        strMemberAmount = dt7.Rows(k)("InstallmentName").ToString
                    Next
                    installment = installment & strMemberAmount
                End If
            End If

            With rptMasterDataSource
                .Name = "dsFeesCollection"
                .Value = dt
            End With
            ' The bill amount from row 0 goes through currencyWords for the strAmount parameter.
            amount = currencyWords(dt.Rows(0)("BillAmount"))
            With rptViewerFees
                .LocalReport.DataSources.Clear()
                .LocalReport.ReportPath = reportPath & "rdlcFeesCollection.rdlc"
                .LocalReport.DataSources.Add(rptMasterDataSource)

                ' The address is built as in the miscellaneous-fees preview; when all four lines
                ' are empty, strVisibleAddress is YES.
                If address1 <> "" Then
                    strmemberAddress = strmemberAddress & " " & address1
                End If
                If address2 <> "" Then
                    strmemberAddress = strmemberAddress & " " & vbNewLine & address2
                End If
                If address3 <> "" Then
                    strmemberAddress = strmemberAddress & " " & address3
                End If
                If address4 <> "" Then
                    strmemberAddress = strmemberAddress & " " & address4
                End If
                If strmemberAddress <> "" Then
                    strmemberAddress = strmemberAddress & " "
                Else
                    visibleAdd = "YES"
                End If
                Dim paramCompName As New ReportParameter("strCompany", companyName)
                Dim paramAdd As New ReportParameter("strAddress", strmemberAddress)
                Dim paramVisibleAdd As New ReportParameter("strVisibleAddress", visibleAdd)
                Dim paramAmount As New ReportParameter("strAmount", amount)
                Dim paramInstallment As New ReportParameter("strInstallment", installment)
                Dim paramFine As New ReportParameter("strVisibleFine", visibleFine)
                Dim paramDiscount As New ReportParameter("strVisibleDiscount", visibleDiscount)
                Dim paramFineAndDiscount As New ReportParameter("strVisible", visibleFineAndDiscount)
                Dim paramPayMode As New ReportParameter("strPaymentMode", strmemberPayMode)
                ' All nine parameters are set in one call before RefreshReport; SetParameters
                ' fails for a name the report does not declare.
                .LocalReport.SetParameters(New ReportParameter() {paramCompName, paramAdd, paramVisibleAdd, paramAmount, paramInstallment, paramFine, paramDiscount, paramFineAndDiscount, paramPayMode})
                .RefreshReport()
            End With
        Else
            rptViewerFees.Clear()
            uMsgE("No data in the specified condition ")
            Exit Sub
        End If
    End Sub

    Private Sub frmPreviewFeesCollection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            reportPath = Application.StartupPath & "\\Rdlc\\"
            rptViewerFees.Clear()
            viewReport(billNoId)

        Catch ex As Exception
            ' The cursor is reset to default before errorTrap reports the message.
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
