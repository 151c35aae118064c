Imports System.Data.SqlClient

''' <summary>
''' Criteria of the fee-wise collection statement (Reports > Fee Wise Collection Statement). Print
''' fills the public members below and opens frmPreviewFeesWiseCollectionStatement, whose Load
''' reads them.
''' </summary>
Public Class frmFeesWiseCollectionStatement
    Implements IObserver

    ''' <summary>
    ''' One row per bill and fee collected in the period (not cancelled): BillNo, BillSerialNo,
    ''' BillDate, MemberId, MemberName, MembershipNo, Information4-6, FeesId, FeesName, FeeOrder,
    ''' Fine, Discount. A new table on every Print, because the preview adds its own columns
    ''' (feesAmount, NetAmount, TotalfeesAmt) to it.
    ''' </summary>
    Public dtTemp As DataTable
    ''' <summary>"YES" when the Membership No. column is shown (the report's strColumnVisible).</summary>
    Public strVisible As String = "NO"
    Public cap4, cap5, cap6 As String
    Public showCap4, showCap5, showCap6 As Boolean
    ''' <summary>"Details" or "Summary": which report the preview loads.</summary>
    Public caption As String
    Public reportHeading As String
    Public captionBillDate As String
    Public fromDate, toDate As Date
    Public checkFine, checkDiscount As Boolean

    Private Const cnstFormCaption As String = "Fee Wise Collection Statement"

    Private Sub initCombo()
        ucbofillAdvanced("FeesId", "FeesName", "Fees WHERE FeesType='G'", cboFees, conMember, True, False, False, False, "''", "Asc")
    End Sub

    Private Sub refreshFrm()
        dtpFromDate.Value = Date.Now
        dtpToDate.Value = Date.Now
        If cboFees.Items.Count > 0 Then cboFees.SelectedIndex = 0
        rdbDetails.Checked = True
        chkShowFine.Checked = False
        chkShowDisc.Checked = False
        chkShowMembershipNo.Checked = True
        dtpFromDate.Focus()
    End Sub

    Private Function isPrintable() As Boolean
        If DateDiff(DateInterval.Day, dtpFromDate.Value, dtpToDate.Value) < 0 Then
            uMsgE("To date should be greater than From date")
            dtpToDate.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the statement rows and sets every member the preview reads.
    ''' </summary>
    Private Sub fillCriteria()
        Dim sqlCmd As New SqlCommand("SELECT DISTINCT FC.BillNo,FC.BillSerialNo,REPLACE(CONVERT(VARCHAR(11),FC.BillDate,106),' ','/') AS BillDate," & _
            "FC.MemberId,M.MemberName,M.MembershipNo,M.Information4,M.Information5,M.Information6,FCD.FeesId,F.FeesName,F.SlNo AS FeeOrder,FC.Fine,FC.Discount" & _
            " FROM FeesCollection AS FC INNER JOIN FeesCollectionDet AS FCD ON FC.BillNoId=FCD.BillNoId" & _
            " INNER JOIN Member AS M ON FC.MemberId=M.MemberId INNER JOIN Fees AS F ON FCD.FeesId=F.FeesId" & _
            " WHERE FC.CancelStatus='N' AND FC.BillDate BETWEEN @FromDate AND @ToDate AND (@FeesId=-9999 OR FCD.FeesId=@FeesId)" & _
            " ORDER BY FeeOrder,BillSerialNo", conMember)
        fromDate = dtpFromDate.Value.Date
        toDate = dtpToDate.Value.Date
        sqlCmd.Parameters.AddWithValue("@FromDate", fromDate)
        sqlCmd.Parameters.AddWithValue("@ToDate", toDate)
        sqlCmd.Parameters.AddWithValue("@FeesId", CInt(Val(cboFees.SelectedValue)))
        dtTemp = New DataTable
        Dim sqlDa As New SqlDataAdapter(sqlCmd)
        sqlDa.Fill(dtTemp)

        caption = IIf(rdbDetails.Checked, "Details", "Summary")
        reportHeading = "Fee Wise Collection Statement (" & caption & ")"
        captionBillDate = "Bill Date From " & Format(fromDate, "dd/MMM/yyyy") & " To " & Format(toDate, "dd/MMM/yyyy")
        checkFine = chkShowFine.Checked
        checkDiscount = chkShowDisc.Checked
        strVisible = IIf(chkShowMembershipNo.Checked, "YES", "NO")
        showCap4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        showCap5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        showCap6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        cap4 = getRegistry("INFORMATION4CAPTION")
        cap5 = getRegistry("INFORMATION5CAPTION")
        cap6 = getRegistry("INFORMATION6CAPTION")
    End Sub

    Private Sub frmFeesWiseCollectionStatement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            showTitleIcon(Me)
            initCombo()
            refreshFrm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The preview reads the criteria in its Load, so an open preview is closed first and opens
    ''' again on the new criteria.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If isPrintable() Then
                Cursor = Cursors.WaitCursor
                fillCriteria()
                Cursor = Cursors.Default
                If dtTemp.Rows.Count = 0 Then
                    uMsgE("No data to print")
                    Exit Sub
                End If
                frmPreviewFeesWiseCollectionStatement.Close()
                frmPreviewFeesWiseCollectionStatement.Show()
                frmPreviewFeesWiseCollectionStatement.BringToFront()
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmFeesWiseCollectionStatement_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

    Private Sub frmFeesWiseCollectionStatement_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closing the criteria also closes the preview.
            frmPreviewFeesWiseCollectionStatement.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' A saved fee ("&lt;FEES&gt;") or any other notice reloads the fee list.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo()
        If cboFees.Items.Count > 0 Then cboFees.SelectedIndex = 0
    End Sub

End Class
