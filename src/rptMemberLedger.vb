' Shows one member's ledger for a single refundable fee in a grid. The grid has an opening amount
' row, then each uncancelled fee-collection bill and refund line, then a closing balance row and a
' balancing totals row. The member comes from the frmSelect popup through gSelectReturnId into
' MemberId, the fee from cboFees, and an optional date range from chkDate and the two pickers.
' btnView_Click runs isViewable, initGrid and view in that order, and view queries the database
' and fills dgvMemberLedger along with the public dt and dtOpen tables. Changing the member, fee
' or dates clears the grid so an out-of-date report is not left showing, and IObserver.update
' refills the fee list when notified.
Imports System.Data.SqlClient
Public Class rptMemberLedger
    Implements IObserver

    ''' <summary>
    ''' Column indexes into dgvMemberLedger. They must match the header order passed to
    ''' uDgdfillHeader in initGrid, because every cell write and alignment call uses them.
    ''' </summary>
    Const cxSlNo As Byte = 0
    Const cxDate As Byte = 1
    Const cxParticular As Byte = 2
    Const cxReceipt As Byte = 3
    Const cxRefund As Byte = 4
    ''' <summary>
    ''' dt holds the bill and refund rows of the last view and dtOpen the opening-amount query
    ''' result. view replaces both on each run.
    ''' </summary>
    Public dt As New DataTable
    Public dtOpen As New DataTable

    ''' <summary>
    ''' Id of the chosen member, or -1 when none is chosen (set by refreshFrm). view builds all its
    ''' SQL filters from it.
    ''' </summary>
    Dim MemberId As Long

#Region "Methods"
    Private Sub init()
        initForm()
    End Sub
    Private Sub initForm()
        initCombo()
        refreshFrm()
        showTitleIcon(Me)
    End Sub
    ''' <summary>
    ''' Returns the form to its starting state: the date filter is off with both pickers disabled at
    ''' today, the fee selection and member are cleared, the grid is rebuilt empty, and focus goes
    ''' back to chkDate.
    ''' </summary>
    Private Sub refreshFrm()
        dgvMemberLedger.Rows.Clear()
        chkDate.Checked = False
        dtpFromDOJ.Enabled = False
        dtpToDOJ.Enabled = False
        dtpFromDOJ.Value = Date.Now
        dtpToDOJ.Value = Date.Now
        ucboClearIndex(cboFees)
        dgvMemberLedger.Rows.Clear()
        initGrid()
        MemberId = -1
        txtMembershipNo.Text = ""
        txtName.Text = ""
        chkDate.Focus()
    End Sub
    ''' <summary>
    ''' Refills cboFees with fees marked Refundable='Y', sorted by SlNo. This happens only when wMsg
    ''' is empty (form start) or "&lt;FEES&gt;" (observer notice), and other messages are ignored.
    ''' The selected value is saved before the refill and restored after it, so the user's choice
    ''' survives. With nothing selected, CLng turns Nothing into 0.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        Dim prevValue As Long

        If wMsg = "" Or wMsg = "<FEES>" Then
            'CB_FEES
            prevValue = CLng(cboFees.SelectedValue)
            ucboFillBySort("FeesId", "FeesName", "Fees WHERE Refundable='Y'", cboFees, conMember, False, False, 2, "SlNo")
            cboFees.SelectedValue = prevValue
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the columns from scratch, so it can run before every view. Column widths come from
    ''' informCaption, and sorting is turned off so the rows keep the ledger order that view writes
    ''' them in.
    ''' </summary>
    Private Sub initGrid()
        dgvMemberLedger.Columns.Clear()
        dgvMemberLedger.RowHeadersVisible = False
        dgvMemberLedger.AllowUserToAddRows = False
        dgvMemberLedger.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvMemberLedger.AllowUserToResizeRows = False
        dgvMemberLedger.AllowUserToResizeColumns = False
        uDgdfillHeader(dgvMemberLedger, New String() {"Sl.No.", "Date", "Particulars", "Receipt", "Refund"})
        informCaption()
        udgdColumnAlign(dgvMemberLedger, DataGridViewContentAlignment.MiddleLeft, New Integer() {cxParticular, cxDate})
        udgdColumnAlign(dgvMemberLedger, DataGridViewContentAlignment.MiddleRight, New Integer() {cxReceipt, cxRefund})
        udgdColumnAlign(dgvMemberLedger, DataGridViewContentAlignment.MiddleCenter, New Integer() {cxSlNo})
        dgvMemberLedger.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 9.25, System.Drawing.FontStyle.Bold)
        dgvMemberLedger.AllowUserToResizeRows = False
        udgdColumnNotSortable(dgvMemberLedger, New Integer() {cxSlNo, cxDate, cxParticular, cxReceipt, cxRefund})
    End Sub
    ''' <summary>
    ''' Sets up the shared frmSelect popup to list members from the Member table by name. The branch
    ''' chosen by the global flags gShowInfo4–6 decides which of the Information4–6 columns appear,
    ''' with captions taken from gInfo4Caption–gInfo6Caption and matching widths and column count.
    ''' Unused slots get the '' literal and width 0. ShowDialog blocks until the user picks, and
    ''' btnPopMember_Click then reads the result from gSelectReturnId.
    ''' </summary>
    Private Sub selectMember()
        With frmSelect
            'popup: with member id
            If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = gInfo6Caption
                .currColWidth(1.7, 1.5, 1, 1, 1, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currColWidth(2, 2, 0, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 2
            ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo6Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            End If

            .currTable = " Member  "
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            ' The popup opens at a fixed offset from this form's top-left corner.
            .currLeft = Me.Location.X + 40
            .currTop = Me.Location.Y + 185
            .currConn = conMember
            .currWhere = "1=1 "
            .currFormHW(400, 750)
            .ShowDialog()

        End With
    End Sub
    ''' <summary>
    ''' Shows the membership number and name for the given id. The local dt hides the field of the
    ''' same name, so the report data is untouched. If no row matches, the text boxes keep their
    ''' earlier text.
    ''' </summary>
    Private Sub loadMember(ByVal currentId As Long)
        Dim dt As New DataTable
        dt = getDataTable("SELECT MemberId,MembershipNo" & _
                                        ",MemberName" & _
                                         " FROM Member" & _
                                        " WHERE MemberId=" & currentId, conMember, Nothing)
        If dt.Rows.Count > 0 Then
            txtMembershipNo.Text = dt.Rows(0).Item("MembershipNo").ToString
            txtName.Text = dt.Rows(0).Item("MemberName").ToString
        End If
    End Sub
    ''' <summary>
    ''' Relative widths for the columns in the order cxSlNo to cxRefund.
    ''' </summary>
    Private Sub informCaption()
        uDgdSetColumnWidthAuto(dgvMemberLedger, New Double() {0.6, 1.2, 1.6, 1, 1})
    End Sub
    ''' <summary>
    ''' Checks run in order: the date range only when chkDate is checked (equal dates pass), then
    ''' the member, judged by txtName rather than MemberId, then the fee. The member and fee
    ''' branches return no value, so the function yields Nothing, which the If in btnView_Click
    ''' treats as False.
    ''' </summary>
    Private Function isViewable()
        If chkDate.Checked And dtpFromDOJ.Value > dtpToDOJ.Value Then
            uMsgE("To date should be greater than From date")
            dtpFromDOJ.Focus()
            Return False
        ElseIf Trim(txtName.Text) = "" Then
            uMsgE("Select Member")
            btnPopMember.Focus()
        ElseIf cboFees.Text = "" Then
            uMsgE("Select Fee")
            cboFees.Focus()
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Builds the opening amount, lists the period's receipts and refunds, and writes the closing
    ''' and totals rows. paidamount collects the opening plus all receipts, and refund collects all
    ''' refunds.
    ''' </summary>
    Private Sub view()
        Dim cmd As New SqlCommand
        Dim adp As New SqlDataAdapter
        Dim wStr1 As String
        Dim qry As String
        Dim wStr As String = ""
        Dim wStr2 As String = ""
        Dim wStr01 As String = "WHERE 1=1"
        Dim wStr3 As String = ""
        Dim wStr4 As String = ""
        Dim current As Integer
        Dim paidamount As Double = 0
        Dim refund As Double = 0
        Dim op As Double = 0
        Dim closing As Double = 0
        ' Filters for the period's collections (wStr), refunds (wStr2) and opening amount
        ' (wStr01). The member id and fee id are joined straight into the SQL text.
        wStr = wStr & " AND FeesCollection.MemberId = " & MemberId & " AND FeesCollectionDet.FeesId=" & cboFees.SelectedValue
        wStr2 = wStr2 & " AND FeesRefund.MemberId = " & MemberId & " AND FeesRefundDet.FeesId=" & cboFees.SelectedValue
        wStr01 = wStr01 & " AND MemberOpeningAmount.MemberId = " & MemberId & " AND MemberOpeningAmount.FeesId=" & cboFees.SelectedValue
        ' Copies taken before any date clause is added, so that they can become the "before the
        ' from-date" filters below.
        wStr3 = wStr
        wStr4 = wStr2
        dgvMemberLedger.Rows.Clear()
        If chkDate.Checked = True Then
            ' With the date filter, wStr3 and wStr4 select everything before the from-date, while
            ' wStr and wStr2 select the period from the from-date to the to-date inclusive. The
            ' literals use the current culture's short date format.
            wStr3 = wStr3 & " AND BillDate < '" & dtpFromDOJ.Value.ToShortDateString & "'"
            wStr4 = wStr4 & " AND RefundDate < '" & dtpFromDOJ.Value.ToShortDateString & "'"
            wStr = wStr & " AND BillDate >= '" & dtpFromDOJ.Value.ToShortDateString & "' AND BillDate <= '" & dtpToDOJ.Value.ToShortDateString & "'"
            wStr2 = wStr2 & " AND RefundDate >= '" & dtpFromDOJ.Value.ToShortDateString & "' AND RefundDate <= '" & dtpToDOJ.Value.ToShortDateString & "'"
        End If

        ' With a date range, the opening is the stored opening amount plus collections before the
        ' from-date minus refunds before it, added up across the UNION ALL into one row. For
        ' example, OpAmount 100, earlier receipts 300 and earlier refunds 50 give 350. Without a
        ' range, it is just the OpAmount of the first matching row.
        If chkDate.Checked = True Then
            qry = "SELECT sum(t.Amount) as Amount FROM (SELECT MemberOpeningAmount.OpAmount AS Amount FROM MemberOpeningAmount " & wStr01 & " UNION ALL SELECT sum(FeesCollectionDet.Amount) as Amount FROM FeesCollectionDet INNER JOIN FeesCollection ON FeesCollectionDet.BillNoId=FeesCollection.BillNoId WHERE FeesCollection.CancelStatus='N'" & wStr3 & " UNION ALL SELECT -sum(FeesRefundDet.Amount) as Amount FROM FeesRefundDet INNER JOIN FeesRefund ON FeesRefundDet.RefundId=FeesRefund.RefundId WHERE FeesRefund.CancelStatus='N'" & wStr4 & " )t "
        Else
            qry = "SELECT MemberOpeningAmount.OpAmount AS Amount,MemberOpeningAmount.FeesId as FeesId FROM MemberOpeningAmount " & wStr01
        End If
        dtOpen = getDataTable(qry, conMember, Nothing)

        ' With no row, or a NULL sum (no opening record and no earlier movements), op stays 0. The
        ' opening also seeds paidamount, so it counts on the receipt side of the closing balance.
        If dtOpen.Rows.Count > 0 Then
            If Not IsDBNull(dtOpen.Rows(0).Item("Amount")) Then
                op = CDbl(dtOpen.Rows(0).Item("Amount"))
                paidamount += dtOpen.Rows(0).Item("Amount")
            End If
        End If

        ' Collections are summed per bill, giving one line per BillNo, while refunds are listed
        ' one line per refund detail row without grouping. Each row sets either Receipt or Refund
        ' and leaves the other at 0, which is how the display loop tells them apart. Rows whose
        ' CancelStatus is not 'N' are left out.
        wStr1 = "SELECT FeesCollection.BillNoId as Id,FeesCollection.BillDate as BillDate,'Bill No: '+ FeesCollection.BillNo as particular,Sum(Amount" & _
                    ") as Receipt,0 as Refund FROM FeesCollectionDet INNER JOIN FeesCollection ON FeesCollectionDet.BillNoId=FeesCollection.BillNoId WHERE FeesCollection.CancelStatus='N'" & wStr & _
                    " GROUP BY FeesCollection.BillNoId,BillDate,FeesCollection.BillNo" & _
                    " UNION ALL SELECT FeesRefund.RefundId as Id,FeesRefund.RefundDate as BillDate,'Refund No: '+ FeesRefund.RefundNo as particular,0 as Receipt,Amount as Refund FROM FeesRefundDet INNER JOIN FeesRefund ON FeesRefundDet.RefundId=FeesRefund.RefundId WHERE FeesRefund.CancelStatus='N'" & wStr2
        ' Rows come in date order; on one date receipts (Refund 0) before refunds, then by id.
        wStr1 &= " Order by 2, 5, 1"
        dt = getDataTable(wStr1, Nothing, Nothing)
        'display
        dgvMemberLedger.Rows.Add()

        dgvMemberLedger(cxParticular, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
        dgvMemberLedger(cxParticular, dgvMemberLedger.RowCount - 1).Value = "Opening Amount"

        dgvMemberLedger(cxReceipt, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
        dgvMemberLedger(cxReceipt, dgvMemberLedger.RowCount - 1).Value = Convert.ToDecimal(op).ToString("0.00")

        ' Serial numbers start at 1 and count only movement rows. A non-zero Receipt or Refund is
        ' shown and added to its running total, and a zero is shown as a blank cell.
        For wRow As Integer = 0 To dt.Rows.Count - 1
            dgvMemberLedger.Rows.Add()
            current = dgvMemberLedger.RowCount - 1
            dgvMemberLedger(cxSlNo, current).Value = wRow + 1
            dgvMemberLedger(cxDate, current).Value = Format(dt.Rows(wRow).Item("BillDate"), "dd/MMM/yyyy")
            dgvMemberLedger(cxParticular, current).Value = dt.Rows(wRow).Item("particular")

            If dt.Rows(wRow).Item("Receipt") <> 0 Then
                dgvMemberLedger(cxReceipt, current).Value = dt.Rows(wRow).Item("Receipt")
                paidamount += dt.Rows(wRow).Item("Receipt")
            Else
                dgvMemberLedger(cxReceipt, current).Value = ""
            End If
            If dt.Rows(wRow).Item("Refund") <> 0 Then
                dgvMemberLedger(cxRefund, current).Value = dt.Rows(wRow).Item("Refund")
                refund += dt.Rows(wRow).Item("Refund")
            Else
                dgvMemberLedger(cxRefund, current).Value = ""
            End If
        Next

        ' The opening row is always present by this point, so the closing rows follow every view.
        If dgvMemberLedger.RowCount > 0 Then
            dgvMemberLedger.Rows.Add()

            dgvMemberLedger(cxParticular, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
            dgvMemberLedger(cxParticular, dgvMemberLedger.RowCount - 1).Value = "Closing Balance"
            ' The closing balance goes on whichever side makes the two columns equal. For example,
            ' opening 100, receipts 500 and refunds 200 give paidamount 600 and refund 200, so 400
            ' goes under Refund and closing is 600. When refunds are larger, the difference goes
            ' under Receipt and closing takes the refund total.
            If paidamount >= refund Then
                dgvMemberLedger(cxRefund, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
                dgvMemberLedger(cxRefund, dgvMemberLedger.RowCount - 1).Value = Convert.ToDecimal(paidamount - refund).ToString("0.00")
                closing = paidamount
            Else
                dgvMemberLedger(cxReceipt, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
                dgvMemberLedger(cxReceipt, dgvMemberLedger.RowCount - 1).Value = Convert.ToDecimal(refund - paidamount).ToString("0.00")
                closing = refund
            End If

            ' The totals row shows closing in both columns. This is each column's sum including
            ' the balancing figure, so 100+500 and 200+400 both give 600 in the example above.
            dgvMemberLedger.Rows.Add()

            dgvMemberLedger(cxReceipt, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
            dgvMemberLedger(cxReceipt, dgvMemberLedger.RowCount - 1).Value = Convert.ToDecimal(closing).ToString("0.00")

            dgvMemberLedger(cxRefund, dgvMemberLedger.RowCount - 1).Style.Font = New System.Drawing.Font(dgvMemberLedger.Font, System.Drawing.FontStyle.Bold)
            dgvMemberLedger(cxRefund, dgvMemberLedger.RowCount - 1).Value = Convert.ToDecimal(closing).ToString("0.00")
        End If
        If dgvMemberLedger.RowCount = 0 Then
            uMsgE("No data for specified condition")
        End If
    End Sub
#End Region

#Region "Events"
    ''' <summary>
    ''' Errors during setup are reported through errorTrap and do not propagate.
    ''' </summary>
    Private Sub frmMemberLedger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' initGrid rebuilds the columns before view fills them, so each view starts from a fresh grid.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            If isViewable() Then
                initGrid()
                view()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The preview opens only when the grid has rows. It is shown non-modally and brought to the
    ''' front if it is already open.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If dgvMemberLedger.RowCount > 0 Then
                frmMemberLedgerPreview.Show()
                frmMemberLedgerPreview.BringToFront()
            Else
                uMsgE("No data to print")
            End If
        Catch ex As Exception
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

    ''' <summary>
    ''' Clears the report, then enables the pickers only while the date filter is on, matching the
    ''' check in isViewable.
    ''' </summary>
    Private Sub chkDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDate.CheckedChanged
        Try
            dgvMemberLedger.Rows.Clear()
            If chkDate.Checked = True Then
                dtpFromDOJ.Enabled = True
                dtpToDOJ.Enabled = True
            Else
                dtpFromDOJ.Enabled = False
                dtpToDOJ.Enabled = False
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' A changed from-date makes the shown report stale, so it is cleared.
    ''' </summary>
    Private Sub dtpFromDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFromDOJ.ValueChanged
        Try
            dgvMemberLedger.Rows.Clear()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same clearing for a changed to-date.
    ''' </summary>
    Private Sub dtpToDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToDOJ.ValueChanged
        Try
            dgvMemberLedger.Rows.Clear()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Passes key presses to the shared helper that moves focus between controls.
    ''' </summary>
    Private Sub rptMemberLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

    ''' <summary>
    ''' Observer entry point. It forwards the message to initCombo, so only an empty message or
    ''' "&lt;FEES&gt;" refreshes the fee list.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo(wMsg)
    End Sub

    ''' <summary>
    ''' Closes the preview form together with this one.
    ''' </summary>
    Private Sub rptMemberLedger_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            frmMemberLedgerPreview.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' A gSelectReturnId of -1 from the popup means no member was picked, and the current member
    ''' and grid are then left as they were. The cursor is reset on both the normal and the error
    ''' path.
    ''' </summary>
    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            selectMember()
            If gSelectReturnId <> -1 Then
                dgvMemberLedger.Rows.Clear()
                MemberId = gSelectReturnId
                loadMember(MemberId)
                cboFees.Focus()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboFees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFees.KeyDown
    End Sub

    ''' <summary>
    ''' A different fee invalidates the shown ledger, so the grid is cleared.
    ''' </summary>
    Private Sub cboFees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFees.SelectedIndexChanged
        Try
            dgvMemberLedger.Rows.Clear()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region

End Class
