' Shows the printable receipt for one miscellaneous-fees bill in a local report viewer. The caller
' sets billId before the form loads; Load sets the report folder and calls view, which reads the
' company name and four address lines through getRegistry, fetches the bill's fee lines, and binds
' them with four parameters to rdlcMiscFees.rdlc.
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class frmPreview

#Region "Declaration"

    Dim reportPath As String
    Public billId As Int64

#End Region

#Region "Form Load"

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' reportPath must be set before view, which appends the report file name to it.
            reportPath = Application.StartupPath & "\\Rdlc\\"
            view(billId)
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "View"

    Private Sub view(ByVal billId As Int64)
        ReportViewer1.Clear()

        Dim rptMemberDataSource As New ReportDataSource
        Dim dsMember As New DataSet
        Dim dsAdp As New SqlDataAdapter
        Dim cmdFetch As New SqlClient.SqlCommand
        Dim companyName As String = ""
        Dim address1 As String = " "
        Dim address2 As String = " "
        Dim address3 As String = " "
        Dim address4 As String = " "
        Dim visibleAddress As String = ""
        Dim strPayMode As String = ""

        companyName = getRegistry("COMPANYNAME")
        address1 = getRegistry("ADDRESS")
        address2 = getRegistry("ADDRESS2")
        address3 = getRegistry("ADDRESS3")
        address4 = getRegistry("ADDRESS4")

        '------Fetching---------
        Dim sql As String = "SELECT MFC.BillNoId,Name,BillNo,REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/')+' '+BillTime AS BillDate,FeesName,Amount,BillAmount,MembershipNo,PaymentMode FROM MiscFeesCollection AS MFC INNER JOIN MiscFeesCollectionDet AS MFD ON MFC.BillNoId=MFD.BillNoId INNER JOIN Fees AS F ON F.FeesId=MFD.FeesId LEFT JOIN Member ON MFC.MemberId=Member.MemberId   WHERE MFC.BillNoId=" & billId
        ' Inner joins keep only lines with known fees, while the LEFT JOIN keeps a bill with no
        ' matching member, leaving Name and MembershipNo null; BillDate becomes the style-106 date
        ' with spaces turned to slashes, then BillTime.
        dsMember = getDataSet(sql, Nothing, Nothing)

        Dim amount As String
        ' Bill-level values come from row 0 since every row repeats the bill; with no rows this
        ' throws and Load's handler reports it.
        amount = currencyWords(dsMember.Tables(0).Rows(0)("BillAmount"))

        ' A code other than C, Q, B or U leaves the payment-mode text empty.
        If dsMember.Tables(0).Rows(0)("PaymentMode") = "C" Then
            strPayMode = "By Cash"
        ElseIf dsMember.Tables(0).Rows(0)("PaymentMode") = "Q" Then
            strPayMode = "By Cheque"
        ElseIf dsMember.Tables(0).Rows(0)("PaymentMode") = "B" Then
            strPayMode = "By Bank"
        ElseIf dsMember.Tables(0).Rows(0)("PaymentMode") = "U" Then
            strPayMode = "By UPI"
        End If

        With rptMemberDataSource
            .Name = "dsMiscFees"
            .Value = dsMember.Tables(0)
        End With
        With ReportViewer1
            .LocalReport.DataSources.Clear()
            .LocalReport.ReportPath = reportPath & "rdlcMiscFees.rdlc"
            .LocalReport.DataSources.Add(rptMemberDataSource)

            ' Each non-empty line is added after a space and address2 starts a new line; address1
            ' "A" and address2 "B" alone give " A " & vbNewLine & "B ", the last space added at
            ' the end.
            If address1 <> "" Then
                visibleAddress = visibleAddress & " " & address1
            End If
            If address2 <> "" Then
                visibleAddress = visibleAddress & " " & vbNewLine & address2
            End If
            If address3 <> "" Then
                visibleAddress = visibleAddress & " " & address3
            End If
            If address4 <> "" Then
                visibleAddress = visibleAddress & " " & address4
            End If
            If visibleAddress <> "" Then
                visibleAddress = visibleAddress & " "
            End If

            Dim paramCmp As New ReportParameter("strCompany", companyName)
            Dim paramAdd1 As New ReportParameter("strAddress1", visibleAddress)
            Dim paramAmtWord As New Microsoft.Reporting.WinForms.ReportParameter("AmountInWord", amount)
            Dim paramPayMode As New Microsoft.Reporting.WinForms.ReportParameter("strPaymentMode", strPayMode)

            .LocalReport.SetParameters(New ReportParameter() {paramCmp, paramAdd1, paramAmtWord, paramPayMode})
            .RefreshReport()
        End With
    End Sub

#End Region

End Class
