''' <summary>
''' A Windows form that lists fee refunds, filtered by member, refund date range, refundable fee,
''' payment mode and cancel status, and sums their amounts in a closing total row. On load, init
''' fills the fee combo and then refreshFrm resets every filter and rebuilds the grid columns
''' through initGrid. The View button validates the dates with isViewable, rebuilds the columns and
''' then calls view, which builds a WHERE clause, fills the public dt table and copies its rows into
''' the grid. Most filter-change handlers clear the grid rows, so shown results are dropped once
''' their filters change. The member picker sets MemberId, which holds -1 when no member is chosen,
''' and the observer update reloads the fee combo.
''' </summary>
Public Class rptFeesRefundReport : Implements IObserver

    ''' <summary>
    ''' Column indexes into dgvCollection. They must follow the order of the header texts passed in
    ''' initGrid, because view writes each cell by these indexes.
    ''' </summary>
    Const cxSlNo As Byte = 0
    Const cxRefundNo As Byte = 1
    Const cxDateTime As Byte = 2
    Const cxName As Byte = 3
    Const cxMembNo As Byte = 4
    Const cxpaymentMode As Byte = 5
    Const cxTotal As Byte = 6
    ''' <summary>
    ''' Holds the result of the last query. It is replaced on every view and is Public, so code
    ''' outside this form can read it.
    ''' </summary>
    Public dt As New DataTable
    ''' <summary>
    ''' Member filter for view; -1 means all members. It is set after a pick in btnPopMember_Click
    ''' and reset to -1 by refreshFrm.
    ''' </summary>
    Dim MemberId As Long
    Private Sub init()
        initForm()
    End Sub
    ''' <summary>
    ''' initCombo runs before refreshFrm because refreshFrm sets the fee selection to -9999, and
    ''' initGrid reads that value to choose the last column header.
    ''' </summary>
    Private Sub initForm()
        initCombo()
        refreshFrm()
        showTitleIcon(Me)
    End Sub
    ''' <summary>
    ''' Resets every filter to its default: date filter off with both pickers set to today, fee set
    ''' to -9999 (all fees), all payment modes, all cancel statuses and no member. It then rebuilds
    ''' the grid columns.
    ''' </summary>
    Private Sub refreshFrm()
        dgvCollection.Rows.Clear()
        chkRefundDate.Checked = False
        dtpFromDOJ.Enabled = False
        dtpToDOJ.Enabled = False
        dtpFromDOJ.Value = Date.Now
        dtpToDOJ.Value = Date.Now
        ' -9999 is the value that initGrid and view test for to mean all fees.
        cboFees.SelectedValue = -9999L
        rdbAll.Checked = True
        rdbPMAll.Checked = True
        dgvCollection.Rows.Clear()
        chkRefundDate.Focus()
        initGrid()
        MemberId = -1
        txtMembershipNo.Text = ""
        txtName.Text = ""
    End Sub
    ''' <summary>
    ''' Runs with an empty wMsg at start-up and with the observer message from update. Any message
    ''' other than empty or "&lt;FEES&gt;" leaves the combo untouched. Only fees with Refundable='Y'
    ''' are loaded.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        If wMsg = "" Or wMsg = "<FEES>" Then
            ' The current selection is saved before the refill so it can be restored afterwards.
            ' If that fee is no longer in the list (-1 or Nothing), the selection falls back to
            ' -9999.
            Dim wSelectedVal As Long = cboFees.SelectedValue
            ucbofillAdvanced("FeesId", "FeesName", "Fees WHERE Refundable='Y'", cboFees, conMember, True, False, False, False, "''", "Asc")
            cboFees.SelectedValue = wSelectedVal
            If cboFees.SelectedValue = -1 Or cboFees.SelectedValue = Nothing Then
                cboFees.SelectedValue = -9999L
            End If
        End If
    End Sub

    ''' <summary>
    ''' Drops and recreates all seven columns. The last header reads "Total Amount" when all fees
    ''' are selected and "Amount" for a single fee, matching view's use of the refund total versus
    ''' the per-fee detail amount.
    ''' </summary>
    Private Sub initGrid()
        'initialise Grid

        dgvCollection.Columns.Clear()
        dgvCollection.RowHeadersVisible = False
        dgvCollection.AllowUserToAddRows = False
        dgvCollection.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvCollection.AllowUserToResizeRows = False
        dgvCollection.AllowUserToResizeColumns = False

        'fill header text
        If cboFees.SelectedValue = -9999 Then
            uDgdfillHeader(dgvCollection, {"Sl.No.", "Refund No.", "Date", "Name", "Membership No.", _
                             "Payment Mode", "Total Amount"})
        Else
            uDgdfillHeader(dgvCollection, {"Sl.No.", "Refund No.", "Date", "Name", "Membership No.", _
                             "Payment Mode", "Amount"})
        End If
        ' Applies the relative column widths once the headers exist.
        informCaption()

        'set other properties
        udgdColumnAlign(dgvCollection, DataGridViewContentAlignment.MiddleLeft, {cxRefundNo, cxDateTime, cxName, cxMembNo, cxpaymentMode})
        udgdColumnAlign(dgvCollection, DataGridViewContentAlignment.MiddleRight, {cxTotal})
        udgdColumnAlign(dgvCollection, DataGridViewContentAlignment.MiddleCenter, {cxSlNo})
        dgvCollection.ColumnHeadersDefaultCellStyle.Font = New Font("Tahoma", 9.25, FontStyle.Bold)
        dgvCollection.AllowUserToResizeRows = False
        ' With sorting off on these columns, the serial numbers and the appended total row keep
        ' their positions.
        udgdColumnNotSortable(dgvCollection, {cxSlNo, cxRefundNo, cxDateTime, cxName, cxMembNo, cxTotal})
    End Sub

    ''' <summary>
    ''' Sets up the shared frmSelect dialog over the Member table and shows it modally; the caller
    ''' reads the chosen id from gSelectReturnId. The three gShowInfo flags decide which Information
    ''' columns appear after Name and Membership No., with their captions, widths and column count.
    ''' </summary>
    Private Sub selectMember()
        With frmSelect
            ' Example: if only gShowInfo4 is True, the branch at the third test shows Information4
            ' as a third column captioned gInfo4Caption, with widths 2,2,2 and currCols = 3.
            If gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = gInfo6Caption
                .currColWidth(1.7, 1.5, 1, 1, 1, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currColWidth(2, 2, 0, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 2
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo6Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            End If

            ' These settings apply to every flag combination: all members (1=1), sorted by name,
            ' placed at an offset from this form's location.
            .currTable = " Member  "
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 40
            .currTop = Me.Location.Y + 185
            .currConn = conMember
            .currWhere = "1=1 "
            .currFormHW(400, 750)
            .ShowDialog()
        End With

    End Sub
    ''' <summary>
    ''' Shows the chosen member's number and name. If no row matches, both text boxes keep their
    ''' previous text.
    ''' </summary>
    Private Sub loadMember(ByVal currentId As Long)
        Dim wTable As New DataTable
        wTable = getDataTable("SELECT MemberId,MembershipNo,MemberName FROM Member WHERE MemberId=" & currentId, conMember, Nothing)
        If wTable.Rows.Count > 0 Then
            txtMembershipNo.Text = wTable.Rows(0).Item("MembershipNo").ToString
            txtName.Text = wTable.Rows(0).Item("MemberName").ToString
        End If
    End Sub
    ''' <summary>
    ''' Seven relative width weights, one per column in cx index order.
    ''' </summary>
    Private Sub informCaption()
        uDgdSetColumnWidthAuto(dgvCollection, {0.6, 0.7, 1.2, 1.6, 1.0, 1.1, 1.0})
    End Sub
    ''' <summary>
    ''' Checks the date order only when the date filter is on. Equal From and To dates pass. On
    ''' failure it shows the message and returns False, and btnView_Click then skips the query.
    ''' </summary>
    Private Function isViewable()
        If chkRefundDate.Checked = True And dtpFromDOJ.Value > dtpToDOJ.Value Then
            uMsgE("To date should be greater than From date")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Each active filter ANDs one clause onto "WHERE 1=1", and the "all" choices add nothing. With
    ''' all fees the query returns one row per refund carrying its header TotalAmount. With one fee
    ''' it joins FeesRefundDet and returns one row per detail line of that fee, carrying its Amount.
    ''' Rows come ordered by refund date, then serial number.
    ''' </summary>
    Private Sub view()
        ' condition
        Dim whereCondition = "WHERE 1=1"
        Dim sql As String
        If MemberId <> -1 Then
            ' Example: MemberId 42 adds " AND FeesRefund.MemberId = 42".
            whereCondition += " AND FeesRefund.MemberId = " & MemberId
        End If
        dgvCollection.Rows.Clear()
        If chkRefundDate.Checked = True Then
            ' Both ends are inclusive. The dates go into the SQL as short date text in the current
            ' culture's format.
            whereCondition &= " AND RefundDate >= '" & dtpFromDOJ.Value.ToShortDateString & "' AND RefundDate <= '" & dtpToDOJ.Value.ToShortDateString & "'"
        End If
        ' This clause names FeesRefundDet, so it appears only in the branch that selects the query
        ' joining that table.
        If cboFees.SelectedValue <> -9999 Then
            whereCondition &= " AND FeesRefundDet.FeesId=" & cboFees.SelectedValue
        End If
        ' Payment mode codes: C cash, Q cheque, B bank, U UPI. The All option adds no clause.
        If rdbPMCash.Checked = True Then
            whereCondition &= " AND PaymentMode='C'"
        End If
        If rdbPMCheque.Checked = True Then
            whereCondition &= " AND PaymentMode='Q'"
        End If
        If rdbPMBank.Checked = True Then
            whereCondition &= " AND PaymentMode='B'"
        End If
        If rdbPMUPI.Checked = True Then
            whereCondition &= " AND PaymentMode='U'"
        End If

        ' Y selects cancelled refunds and N the rest. With rdbAll checked, both are included.
        If rdbCancelled.Checked = True Then
            whereCondition &= " AND CancelStatus='Y'"
        End If
        If rdbNCancelled.Checked = True Then
            whereCondition &= " AND CancelStatus='N'"
        End If
        If cboFees.SelectedValue = -9999 Then
            ' The CASE maps codes to text, and any code other than C, B or U shows as Cheque.
            ' RefundDate and RefundTime are joined with a space under the RefundDate alias.
            sql = "SELECT FeesRefund.RefundId, FeesRefund.RefundNo, FeesRefund.RefundSerialNo, RefundDate+' '+RefundTime AS RefundDate,Member.MemberName,Member.MembershipNo," _
            & "CASE WHEN PaymentMode = 'C' THEN 'Cash' " _
            & "  WHEN PaymentMode = 'B' THEN 'Bank' " _
            & "  WHEN PaymentMode = 'U' THEN 'UPI' " _
            & " ELSE 'Cheque' END AS PaymentMode,FeesRefund.CancelStatus,FeesRefund.TotalAmount as TotalAmount FROM FeesRefund INNER JOIN Member ON FeesRefund.MemberId = Member.MemberId " & whereCondition
        Else
            ' The detail amount is aliased as TotalAmount, so the fill loop reads the same column
            ' name from both query shapes.
            sql = "SELECT FeesRefund.RefundId, FeesRefund.RefundNo, FeesRefund.RefundSerialNo, RefundDate+' '+RefundTime AS RefundDate,Member.MemberName,Member.MembershipNo," _
            & "CASE WHEN FeesRefund.PaymentMode='C' THEN 'Cash' WHEN FeesRefund.PaymentMode='B' THEN 'Bank' WHEN FeesRefund.PaymentMode='U' THEN 'UPI' ELSE 'Cheque' END AS PaymentMode,FeesRefund.CancelStatus, " _
            & "FeesRefundDet.Amount as TotalAmount FROM FeesRefund INNER JOIN Member ON FeesRefund.MemberId = Member.MemberId INNER JOIN FeesRefundDet ON FeesRefund.RefundId = FeesRefundDet.RefundId " & whereCondition
        End If
        sql &= " Order by FeesRefund.RefundDate,FeesRefund.RefundSerialNo"

        dt = getDataTable(sql, Nothing, Nothing)
        Dim wTotal As Double
        Dim idxRow As Integer
        For i = 0 To dt.Rows.Count - 1 Step 1
            dgvCollection.Rows.Add()
            idxRow = dgvCollection.RowCount - 1
            ' The serial number counts from 1 using the loop index, not a database value.
            dgvCollection.Item(cxSlNo, idxRow).Value = (i + 1)
            dgvCollection.Item(cxRefundNo, idxRow).Value = dt.Rows(i).Item("RefundNo")
            dgvCollection.Item(cxDateTime, idxRow).Value = Format(dt.Rows(i).Item("RefundDate"), "dd/MMM/yyyy")
            dgvCollection.Item(cxName, idxRow).Value = dt.Rows(i).Item("MemberName")
            dgvCollection.Item(cxMembNo, idxRow).Value = dt.Rows(i).Item("MembershipNo")
            dgvCollection.Item(cxpaymentMode, idxRow).Value = dt.Rows(i).Item("PaymentMode")
            ' Both branches read TotalAmount, because each SQL shape supplies that alias.
            If cboFees.SelectedValue = -9999 Then
                dgvCollection.Item(cxTotal, idxRow).Value = dt.Rows(i).Item("TotalAmount")
                wTotal += dt.Rows(i).Item("TotalAmount")
            Else
                dgvCollection.Item(cxTotal, idxRow).Value = dt.Rows(i).Item("TotalAmount")
                wTotal += dt.Rows(i).Item("TotalAmount")
            End If
        Next
        ' The total row is added only when there are data rows. Only its amount cell is set, in
        ' bold. Example: amounts 100.5 and 49.5 give wTotal 150 and show "150.00".
        If dgvCollection.RowCount > 0 Then
            dgvCollection.Rows.Add()
            dgvCollection.Item(cxTotal, dgvCollection.RowCount - 1).Style.Font = New Font(dgvCollection.Font, FontStyle.Bold)
            dgvCollection.Item(cxTotal, dgvCollection.RowCount - 1).Value = Convert.ToDecimal(wTotal).ToString("#.00")
        End If

        ' RowCount can be zero here only when the query returned nothing, since the total row is
        ' added only after data rows.
        If dgvCollection.RowCount = 0 Then
            uMsgE("No data for specified condition")
        End If

    End Sub

    ''' <summary>
    ''' Exceptions during set-up go to errorTrap instead of stopping the form.
    ''' </summary>
    Private Sub frmFeesRefundReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    ''' <summary>
    ''' initGrid runs before view so the last column header matches the current fee choice before
    ''' rows are filled.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            If isViewable() Then
                initGrid()
                view()
            End If
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    ''' <summary>
    ''' RowCount includes the total row, but that row exists only when data rows do, so this test is
    ''' the same as checking for results.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If dgvCollection.RowCount > 0 Then
                frmFeesRefundPreview.Show()
                frmFeesRefundPreview.BringToFront()
            Else
                uMsgE("No data to print")
            End If
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The date pickers are enabled only while the date filter is on. Clearing the rows makes the
    ''' user press View again.
    ''' </summary>
    Private Sub chkRefundDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRefundDate.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
            If chkRefundDate.Checked = True Then
                dtpFromDOJ.Enabled = True
                dtpToDOJ.Enabled = True
            Else
                dtpFromDOJ.Enabled = False
                dtpToDOJ.Enabled = False
            End If
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    ''' <summary>
    ''' This handler and the similar ones below clear the grid, so results left from earlier filters
    ''' cannot be printed.
    ''' </summary>
    Private Sub dtpFromDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFromDOJ.ValueChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub dtpToDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToDOJ.ValueChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub


    Private Sub rdbPMAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPMAll.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub


    Private Sub rdbPMCash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPMCash.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub


    Private Sub rdbPMCheque_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPMCheque.CheckedChanged

        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub rdbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAll.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub rdbCancelled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCancelled.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub rdbNCancelled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNCancelled.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub

    Private Sub rptFeesRefundReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

    ''' <summary>
    ''' Observer callback. Only wMsg is used, and it is passed on to initCombo to decide whether to
    ''' reload the fee list.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        Call initCombo(wMsg)
    End Sub

    ''' <summary>
    ''' Closes the preview form together with this form.
    ''' </summary>
    Private Sub rptFeesRefundReport_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            frmFeesRefundPreview.Close()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub


    ''' <summary>
    ''' A gSelectReturnId of -1 after the dialog means nothing was picked, and the previous member
    ''' filter stays. A pick clears the grid, stores the id and shows the member's details.
    ''' </summary>
    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            selectMember()
            If gSelectReturnId <> -1 Then
                dgvCollection.Rows.Clear()
                MemberId = gSelectReturnId
                loadMember(MemberId)
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Only the rows are cleared here. The header for the new fee choice is set when View calls
    ''' initGrid.
    ''' </summary>
    Private Sub cboFees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFees.SelectedIndexChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception : errorTrap(ex.Message, "Item") : End Try
    End Sub
End Class
