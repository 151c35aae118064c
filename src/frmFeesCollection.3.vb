' Loads a member's outstanding fees into an eight-column grid grouped by installment, keeps the
' installment and fee tick boxes in step, totals the ticked amounts and checks a save or edit
' before it goes ahead. loadMember reads the member and fee category, runs SP_FEES_MEMBERFEES and
' lays out one bold header row per installment followed by its fee rows; initGrid rebuilds an
' empty, locked grid when nothing is due. chkAll and chkFees pass ticks between a header's column
' 0 box and its fees' column 1 boxes, restoring column 6 from column 7 whenever a fee ends up
' unticked. fillTotal reads those ticks to fill the amount boxes. isValidSave and isValidEdit gate
' saving, the latter through the shared editMode and billNoId.
Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is padded to cnstGridMinRows rows up front, so it keeps at least that many rows;
    ''' more are added below only when the data is longer.
    ''' </summary>
    Private Sub loadMember(ByVal currentId As Long)
        dgvFeesCollection.Rows.Clear()
        dgvFeesCollection.Rows.Add(cnstGridMinRows)

        Dim dtFinal As New DataTable
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim dtInstallment As New DataTable

        dt = getDataTable("SELECT MemberId,MembershipNo,MemberName,Member." &
                          "FeesCategoryId,FeesCategory FROM Member " &
                          " INNER JOIN FeesCategoryMaster " &
                          "ON Member.FeesCategoryId=FeesCategoryMaster.FeesCategoryId " &
                          "WHERE MemberId=" & currentId, conMember)
        ' If no member matches, the text boxes and feesCategoryId keep whatever values they held
        ' before.
        If dt.Rows.Count > 0 Then
            txtMembershipNo.Text = dt.Rows(0)("MembershipNo").ToString
            txtName.Text = dt.Rows(0)("MemberName").ToString
            feesCategoryId = dt.Rows(0)("FeesCategoryId")
            txtFeesCategory.Text = dt.Rows(0)("FeesCategory").ToString
            ' memberId is taken from gSelectReturnId rather than currentId, so the stored
            ' procedure below runs for whichever id that shared value holds.
            memberId = gSelectReturnId
        End If


        cmd = New SqlClient.SqlCommand()
        cmd.Connection = conMember
        dt = New DataTable
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = "SP_FEES_MEMBERFEES"
        cmd.Parameters.Add(New SqlClient.SqlParameter("@memberId", memberId))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@FeesCategoryId", feesCategoryId))
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)

        ' dtFinal flattens the result into display order: one header row per installment with only
        ' its id and name set, then that installment's fee rows with the name left null.
        dtFinal.Columns.Add("InstallmentId")
        dtFinal.Columns.Add("InstallmentName")
        dtFinal.Columns.Add("FeesId")
        dtFinal.Columns.Add("FeesName")
        dtFinal.Columns.Add("CmpAcId")
        dtFinal.Columns.Add("Amount")

        If dt.Rows.Count > 0 Then
            Dim dv As New DataView(dt)
            ' ToTable(True, ...) yields each distinct installment pair once, in first-seen order,
            ' so an installment shared by many fee rows still gets a single header.
            dtInstallment = dv.ToTable(True, "InstallmentId", "InstallmentName")
            For Each rowInstallment In dtInstallment.Rows
                dtFinal.Rows.Add(rowInstallment("InstallmentId"), rowInstallment("InstallmentName"), DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
                For Each row In dt.Rows
                    If rowInstallment("InstallmentId") = row("InstallmentId") Then
                        ' "#.00" formats the amount, e.g. 1500 becomes "1500.00"; header rows keep
                        ' Amount null, and the code below relies on that to tell them from fee
                        ' rows.
                        dtFinal.Rows.Add(row("InstallmentId"), DBNull.Value, row("FeesId"), row("FeesName"), row("CmpAcId"), Convert.ToDecimal(row("Amount")).ToString("#.00"))
                    End If
                Next
            Next
            chkSelectAll.Visible = True
            chkSelectAll.Checked = False
        Else
            ' An empty result is reported as either already paid or nothing found, and both ways
            ' initGrid leaves a locked grid with select-all hidden.
            If isExistMember() = True Then
                uMsgE("Fees already paid")
            Else
                uMsgE("No data found")
            End If
            initGrid()
        End If

        If dt.Rows.Count > 0 Then
            For i = 0 To dtFinal.Rows.Count - 1
                If i >= dgvFeesCollection.Rows.Count Then
                    dgvFeesCollection.Rows.Add()
                End If
                ' Column 3 first takes the installment name in bold; for fee rows it is then
                ' overwritten with the fee name in regular font.
                dgvFeesCollection.Rows(i).Cells(2).Value = dtFinal.Rows(i)("InstallmentId")
                dgvFeesCollection.Rows(i).Cells(3).Value = dtFinal.Rows(i)("InstallmentName")
                dgvFeesCollection.Rows(i).Cells(3).Style.Font = New Font(dgvFeesCollection.Font, FontStyle.Bold)
                If IsDBNull(dtFinal.Rows(i)("FeesName")) = False Then
                    dgvFeesCollection.Rows(i).Cells(3).Value = dtFinal.Rows(i)("FeesName")
                    dgvFeesCollection.Rows(i).Cells(3).Style.Font = New Font(dgvFeesCollection.Font, FontStyle.Regular)
                End If
                dgvFeesCollection.Rows(i).Cells(5).Value = dtFinal.Rows(i)("CmpAcId")
                dgvFeesCollection.Rows(i).Cells(4).Value = dtFinal.Rows(i)("FeesId")
                ' Column 6 is the amount to collect and may be edited, while column 7 keeps the
                ' original so chkAll and chkFees can restore it.
                dgvFeesCollection.Rows(i).Cells(6).Value = dtFinal.Rows(i)("Amount")
                dgvFeesCollection.Rows(i).Cells(7).Value = dtFinal.Rows(i)("Amount")
                dgvFeesCollection.Rows(i).Cells(2).ReadOnly = True
                dgvFeesCollection.Rows(i).Cells(3).ReadOnly = True
                dgvFeesCollection.Rows(i).Cells(5).ReadOnly = True
                dgvFeesCollection.Rows(i).Cells(4).ReadOnly = True
                dgvFeesCollection.Rows(i).Cells(7).ReadOnly = True
                ' Only fee rows carry an amount, so only they leave column 6 editable.
                If IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) = False Then
                    dgvFeesCollection.Rows(i).Cells(6).ReadOnly = False
                Else
                    dgvFeesCollection.Rows(i).Cells(6).ReadOnly = True
                End If

                dgvFeesCollection.Rows(i).Cells(1).ReadOnly = True
                dgvFeesCollection.Rows(i).Cells(0).ReadOnly = True
            Next


            For i = 0 To dgvFeesCollection.Rows.Count - 1
                Dim objSelect As New DataGridViewCheckBoxCell
                Dim objsubCheck As New DataGridViewCheckBoxCell
                ' Header rows (installment id set, amount null) get a tick box in column 0, and
                ' fee rows (amount and FeesId set) get one in column 1; the other tick column
                ' stays locked.
                If dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) = True Then
                    uDgdSetCell(dgvFeesCollection, 0, i, objSelect)
                    dgvFeesCollection.Item(0, i).ReadOnly = False
                ElseIf IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) = False And dgvFeesCollection.Rows(i).Cells(4).Value <> Nothing Then
                    uDgdSetCell(dgvFeesCollection, 1, i, objsubCheck)
                    dgvFeesCollection.Item(1, i).ReadOnly = False
                End If
            Next


            ' Padding rows past the data have no installment id and are locked in every column.
            For i = 0 To dgvFeesCollection.Rows.Count - 1
                If dgvFeesCollection.Rows(i).Cells(2).Value = Nothing Then
                    dgvFeesCollection.Rows(i).Cells(0).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(1).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(2).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(3).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(4).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(5).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(6).ReadOnly = True
                    dgvFeesCollection.Rows(i).Cells(7).ReadOnly = True
                End If
            Next
        End If
        dgvFeesCollection.Columns(0).Width = 40
        dgvFeesCollection.Columns(1).Width = 40
        dgvFeesCollection.Columns(3).Width = 540
        dgvFeesCollection.Columns(6).Width = 100
        ' Nothing is ticked after a load, so every amount box starts at zero until fillTotal runs.
        txtTotal.Text = "0.00"
        txtFine.Text = "0.00"
        txtDiscount.Text = "0.00"
        txtNetAmount.Text = "0.00"
        txtAmountPaid.Text = "0.00"
        txtBalanceAmount.Text = "0.00"
    End Sub


    ''' <summary>
    ''' The eight columns are two tick columns, InstallmentId, Fees, FeesId, CmpAcId, Amount and
    ''' FeesAmt (the original amount); columns 0 and 1 are set to 75 here and then to 40 below, so
    ''' 40 is what stays.
    ''' </summary>
    Private Sub initGrid()
        dgvFeesCollection.Columns.Clear()
        uDgdfillHeader(dgvFeesCollection, {"", "", "InstallmentId", "Fees", "FeesId", "CmpAcId", "Amount", "FeesAmt"})
        uDgdSetColumnWidthAuto(dgvFeesCollection, {1, 1, 0, 5, 0, 0, 3, 0})
        dgvFeesCollection.Columns(0).Width = 75
        dgvFeesCollection.Columns(1).Width = 75
        udgdColumnAlign(dgvFeesCollection, DataGridViewContentAlignment.MiddleCenter, {0, 1})
        udgdColumnAlign(dgvFeesCollection, DataGridViewContentAlignment.MiddleLeft, {3})
        udgdColumnAlign(dgvFeesCollection, DataGridViewContentAlignment.MiddleRight, {6, 7})
        udgdColumnNotSortable(dgvFeesCollection, {0, 1, 2, 3, 4, 5, 6, 7})
        dgvFeesCollection.ColumnHeadersDefaultCellStyle.Font = New Font(DefaultFont, FontStyle.Bold)
        dgvFeesCollection.Rows.Clear()
        dgvFeesCollection.Rows.Add(cnstGridMinRows)
        dgvFeesCollection.Columns(0).Width = 40
        dgvFeesCollection.Columns(1).Width = 40
        dgvFeesCollection.Columns(3).Width = 540
        dgvFeesCollection.Columns(6).Width = 100
        chkSelectAll.Visible = False
        ' Every cell is locked here; loadMember unlocks only the cells that real rows need.
        For i = 0 To dgvFeesCollection.Rows.Count - 1
            dgvFeesCollection.Rows(i).Cells(0).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(1).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(2).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(3).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(4).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(5).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(6).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(7).ReadOnly = True
        Next

    End Sub


    ''' <summary>
    ''' Applies an installment header's tick to each of its fee rows, matching on Val of column 2,
    ''' so rows with no id count as installment 0; any matched row whose column 1 is then unticked
    ''' has its amount reset from column 7, discarding edits.
    ''' </summary>
    Private Sub chkAll(ByVal installmentId As Long, ByVal status As Boolean)
        For Each row In dgvFeesCollection.Rows
            If Val(row.cells(2).value) = installmentId Then
                If IsDBNull(row.cells(6).value) = False Then
                    row.cells(1).value = status
                End If
                If row.cells(1).value = False Then
                    row.cells(6).value = row.cells(7).value
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Works the other way: the header of the installment is first set to status, then unticked
    ''' again if any fee row in any installment remains unticked. Example: installment 3 has fees A
    ''' and B; ticking A ticks the header, but B is still unticked, so 3 is collected and the header
    ''' goes back to false; once B is ticked too, the header stays ticked.
    ''' </summary>
    Private Sub chkFees(ByVal installmentId As Long, ByVal status As Boolean)
        Dim dt As New DataTable
        ' The column is untyped and so holds strings, which is why the comparison below uses
        ' ToString.
        dt.Columns.Add("InstallmentId")
        For Each row In dgvFeesCollection.Rows
            If Val(row.cells(2).value) = installmentId Then
                If IsDBNull(row.cells(6).value) = True Then
                    row.cells(0).value = status
                End If
                If row.cells(1).value = False Then
                    row.cells(6).value = row.cells(7).value
                End If

            End If
        Next
        For Each rw In dgvFeesCollection.Rows
            If IsDBNull(rw.cells(6).value) = False Then
                If rw.cells(1).value = False Then
                    dt.Rows.Add(rw.Cells(2).value)
                End If
            End If
        Next

        Dim dv As New DataView(dt)
        ' Distinct ids mean each header is tested once per installment, not once per unticked fee.
        dt = dv.ToTable(True, "InstallmentId")
        dt.AcceptChanges()
        For Each row In dgvFeesCollection.Rows
            For Each rowindex In dt.Rows
                If IsDBNull(row.cells(6).value) = True And row.cells(2).value <> Nothing Then
                    If row.Cells(2).value = rowindex("InstallmentId").ToString Then
                        row.cells(0).value = False
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only ticked fee rows count toward the total. Example: total 1000, fine 50, discount 100 give
    ''' a net of 950; outside edit mode amount paid becomes 950 and the balance 0, while in edit
    ''' mode a kept paid amount of 1000 gives a balance of 50.
    ''' </summary>
    Private Sub fillTotal()
        Dim total As Double = 0
        Dim netAmount, balanceAmt As Double

        For Each row In dgvFeesCollection.Rows()
            If row.Cells(2).Value <> Nothing And IsDBNull(row.Cells(6).Value) = False Then
                If row.cells(1).Value = True Then
                    total = total + Val(row.Cells(6).Value)
                End If
            End If
        Next
        txtTotal.Text = Val(total).ToString("0.00")
        ' This value is replaced two lines later by the net amount including fine and discount.
        txtNetAmount.Text = Val(txtTotal.Text).ToString("0.00")
        netAmount = Val(txtTotal.Text) + Val(txtFine.Text) - Val(txtDiscount.Text)
        txtNetAmount.Text = Val(netAmount).ToString("0.00")
        If editMode = False Then
            txtAmountPaid.Text = Val(netAmount).ToString("0.00")
        End If

        balanceAmt = Val(txtAmountPaid.Text) - Val(txtNetAmount.Text)

        txtBalanceAmount.Text = Val(balanceAmt).ToString("0.00")


    End Sub

    Private Function isValidSave() As Boolean

        ' Checks run in order and stop at the first failure: name, at least one fee ticked
        ' (isCheck), amounts (isValidSaveAmt), then the selected payment mode; with no mode
        ' selected the save passes.
        If Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            uMsgE("Select Name")
            isValidSave = False
            btnPopMember.Focus()
            Exit Function
        ElseIf isCheck() = False Then
            uMsgE("Select Fees")
            isValidSave = False
            dgvFeesCollection.Rows(0).Selected = True
            Exit Function
        ElseIf isValidSaveAmt() = False Then
            uMsgE("Invalid amount")
            isValidSave = False
            Exit Function
        ElseIf rdbCash.Checked = True Then
            ' For cash, amount paid must cover the net amount, so any negative balance is refused
            ' and focus returns to amount paid.
            If Val(txtBalanceAmount.Text) < 0 Then
                uMsgE("Invalid Balance Amount")
                isValidSave = False
                txtAmountPaid.Focus()
                Exit Function
            Else
                isValidSave = True
            End If
        ElseIf rdbCheque.Checked = True Then
            ' For cheque, bank and UPI the result comes wholly from that mode's own check, and no
            ' message is shown here.
            If isValidOk() = True Then
                isValidSave = True
            Else
                isValidSave = False
                Exit Function
            End If
        ElseIf rdbBank.Checked = True Then
            If isValidBankModeOk() = True Then
                isValidSave = True
            Else
                isValidSave = False
                Exit Function
            End If
        ElseIf rdbUPI.Checked = True Then
            If isValidUPIModeOk() = True Then
                isValidSave = True
            Else
                isValidSave = False
                Exit Function
            End If
        Else
            isValidSave = True
        End If
    End Function
    ''' <summary>
    ''' Returns True when the bill in billNoId has no row with CancelStatus 'Y' and False when it
    ''' does; ExecuteScalar gives Nothing when no row matches, which is not equal to 1. Outside edit
    ''' mode nothing is assigned, so this untyped function returns Nothing.
    ''' </summary>
    Private Function isExistCancel()
        If editMode = True Then
            Dim sql1 As String = "SELECT 1 FROM FeesCollection WHERE BillNoId=" & billNoId & " AND CancelStatus='Y'"
            cmd = New SqlClient.SqlCommand(sql1, conMember)
            If cmd.ExecuteScalar = 1 Then
                isExistCancel = False
            Else
                isExistCancel = True

            End If
        End If
    End Function
    ''' <summary>
    ''' A cancelled bill cannot be edited; outside edit mode the check always passes.
    ''' </summary>
    Private Function isValidEdit() As Boolean
        If editMode = True Then
            If Not isExistCancel() Then
                uMsgE("Can't edit,bill already cancelled")
                isValidEdit = False
                Exit Function
            Else
                isValidEdit = True
            End If
        Else
            isValidEdit = True
        End If

    End Function
End Class
