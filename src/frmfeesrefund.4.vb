' A Windows Forms screen that records fee refunds against a member. The user picks a member or an
' existing refund, ticks grid rows and edits their amounts, chooses a payment mode, and then saves
' or cancels inside a database transaction on conMember. When an amount cell starts editing, key
' and text handlers are attached to its textbox, so each typed value is checked against a per-row
' ceiling before the total is recomputed. The payment-mode radio buttons show only the matching
' detail panel and clear earlier details, and each panel's OK button checks its own input before
' closing. The shared editMode flag is set from changeMode after a save, and it decides both which
' amount ceiling applies and whether the clock keeps updating.
Partial Public Class frmFeesRefund
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Caption passed to changeMode after a save and to the cancel confirmation prompt.
    ''' </summary>
    Private Const cnstFormCaption As String = "Fees Refund"

    ''' <summary>
    ''' Enabled at load; its ticks refresh the time display only while editMode is False.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Bolds the checked payment-mode button and sets the other three to regular. Cheque is the
    ''' Else branch, so it is bolded whenever Cash, Bank and UPI are all unchecked. Each call
    ''' creates four new Font objects.
    ''' </summary>
    Private Sub setRadiobutton()
        If rdbCash.Checked = True Then
            rdbCash.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rdbCheque.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbBank.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbUPI.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)

        ElseIf rdbBank.Checked = True Then
            rdbCash.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbCheque.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbBank.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rdbUPI.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)

        ElseIf rdbUPI.Checked = True Then
            rdbCash.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbCheque.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbBank.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbUPI.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)

        Else
            rdbCash.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbCheque.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rdbBank.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbUPI.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)

        End If
    End Sub
    ''' <summary>
    ''' Returns False and puts focus back on the bank dropdown when no bank is selected, so
    ''' btnBankOk_Click leaves the bank panel open.
    ''' </summary>
    Private Function isValidBankOk() As Boolean
        If ddlBankcollected.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidBankOk = False
            ddlBankcollected.Select()
        Else
            isValidBankOk = True
        End If
    End Function
    ''' <summary>
    ''' Same rule as isValidBankOk but for the UPI dropdown; a False result keeps the UPI panel open
    ''' in btnUpiOk_Click.
    ''' </summary>
    Private Function isValidUPIOk() As Boolean
        If ddlUpiBank.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidUPIOk = False
            ddlUpiBank.Select()
        Else
            isValidUPIOk = True
        End If
    End Function

    ''' <summary>
    ''' init runs before initCombo, and the clock timer starts only after both succeed. The cursor
    ''' is reset to Default on the success path and on the error path.
    ''' </summary>
    Private Sub frmFeesCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            init()
            initCombo()
            Timer1.Enabled = True
            btnPopMember.Select()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            ' refreshForm resets the screen, and then focus returns to the member picker so a new
            ' refund can be started.
            refreshForm()
            btnPopMember.Focus()
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub rdbCash_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbCash.CheckedChanged
        ' Acts only when this button is the active control, so Checked changes made in code are
        ' ignored. It also ignores the CheckedChanged that fires on the previously checked button
        ' when the user moves to another one.
        If IsNothing(ActiveControl) = False Then
            If ActiveControl.Name = "rdbCash" Then
                grpCheque.Visible = False
                btnCheque.Visible = False
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpBank.Visible = False
                btnBank.Visible = False
                ' Earlier payment details are cleared before the fonts are restyled, so a mode
                ' switch never keeps data from the previous mode.
                ClearPaymodeDetails()
                setRadiobutton()

            End If
        End If
    End Sub

    Private Sub rdbCheque_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbCheque.CheckedChanged
        If IsNothing(ActiveControl) = False Then
            If ActiveControl.Name = "rdbCheque" Then
                grpCheque.Visible = True
                btnCheque.Visible = True
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpBank.Visible = False
                btnBank.Visible = False
                ClearPaymodeDetails()
                setRadiobutton()
                txtChequeNo.Focus()
            End If
        End If
    End Sub

    Private Sub dgvFeesCollection_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesCollection.CellContentClick
        Try
            ' Commits the pending checkbox edit first so CurrentCell.Value holds the state just
            ' clicked, not the state before the click.
            dgvFeesCollection.CommitEdit(DataGridViewDataErrorContexts.Commit)
            ' Only rows that have a fee id in column 1 and a non-null amount in column 4 take part
            ' in tick propagation and in the change scan below.
            If (dgvFeesCollection.CurrentRow.Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.CurrentRow.Cells(4).Value)) Then
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(0).Index Then
                    ' chkAll receives the row's fee id (Val of column 1) and the new tick state,
                    ' and only when the clicked cell is in the checkbox column 0.
                    chkAll(Val(dgvFeesCollection.CurrentRow.Cells(1).Value), CBool(dgvFeesCollection.CurrentCell.Value))
                End If
            End If
            fillTotal()
            chkFrmAll()
            ' change ends True if any eligible row is unticked. For example, with three eligible
            ' rows and the second one unticked, the loop stops at index 1 and change is True.
            change = False
            For index = 0 To dgvFeesCollection.Rows.Count - 1
                If (dgvFeesCollection.Rows(index).Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.Rows(index).Cells(4).Value)) Then
                    If dgvFeesCollection(0, index).Value = False Then
                        change = True
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same commit, propagate and total path as a content click, but does not recompute
    ''' the change flag.
    ''' </summary>
    Private Sub dgvFeesCollection_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesCollection.CellDoubleClick
        Try
            dgvFeesCollection.CommitEdit(DataGridViewDataErrorContexts.Commit)
            If (dgvFeesCollection.CurrentRow.Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.CurrentRow.Cells(4).Value)) Then
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(0).Index Then
                    chkAll(Val(dgvFeesCollection.CurrentRow.Cells(1).Value), CBool(dgvFeesCollection.CurrentCell.Value))
                End If
            End If
            fillTotal()
            chkFrmAll()
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvFeesCollection_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvFeesCollection.EditingControlShowing
        Try
            ' Rows without a fee id in column 1 get no handler changes at all.
            If dgvFeesCollection.CurrentRow.Cells(1).Value <> Nothing Then
                Dim txtCell As New TextBox
                txtCell = CType(e.Control, TextBox)
                txtCell.Name = "EditingTextBox1"

                ' Handlers are removed before they are added, because the grid can reuse one
                ' editing textbox. Without this, each edit would attach another copy, and the
                ' amount column would validate several times per keystroke.
                RemoveHandler txtCell.KeyPress, AddressOf editingTextBox_Keypress
                RemoveHandler txtCell.TextChanged, AddressOf editingTextBox_TextChanged

                ' Only the amount column (index 4) gets the key filter, the text check and the
                ' 15-character limit. Editors for other columns are left with no handlers.
                If dgvFeesCollection.CurrentCell.ColumnIndex = dgvFeesCollection.Columns(4).Index Then
                    txtCell.MaxLength = 15
                    AddHandler txtCell.KeyPress, AddressOf editingTextBox_Keypress
                    AddHandler txtCell.TextChanged, AddressOf editingTextBox_TextChanged
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub editingTextBox_Keypress(ByVal sender As Object, ByVal e As System.EventArgs)
        'cell value field only for Decimal Values
        Try
            Dim dgv As DataGridView = dgvFeesCollection
            ' The key event is handed to decimalTextBox with 2 as one of its arguments, so input
            ' filtering happens before TextChanged runs.
            decimalTextBox(CType(sender, TextBox), False, CType(e, KeyPressEventArgs), 2, False)
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the typed amount against a ceiling. Outside edit mode the ceiling is column 5 of the
    ''' current row. In edit mode it is the member's ClAmount for this fee plus column 5. For
    ''' example, ClAmount 300 and column 5 at 200 give a limit of 500, so typing 600 is rejected.
    ''' </summary>
    Private Sub editingTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim dtFeesCategory As New DataTable
            Dim adt As New SqlClient.SqlDataAdapter
            Dim newValue As Double = 0
            Dim extAmt As Double = 0

            Dim dr() As DataRow

            If Trim(CType(sender, TextBox).Text) <> "" Then
                ' An empty box counts as 0. Text that cannot convert to Double raises an
                ' exception, which the Catch below passes to errorTrap.
                newValue = CType(CType(sender, TextBox).Text, Double)
            End If
            ' Column 5 holds the row's maximum amount and is also the value written back when
            ' input is rejected.
            extAmt = dgvFeesCollection.CurrentRow.Cells(5).Value

            If Not editMode Then
                If Val(newValue) <= Val(extAmt) Then
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    fillTotal()
                Else
                    ' Writing Text fires TextChanged again. The re-entered call sees a value equal
                    ' to extAmt, which passes the check, so the cell is stored and the total is
                    ' refilled.
                    CType(sender, TextBox).Text = extAmt.ToString("0.00")
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    uMsgE("Invalid Amount (Max Amount : " & extAmt & ")")
                End If
            Else
                If Trim(CType(sender, TextBox).Text) <> "" Then
                    newValue = CType(CType(sender, TextBox).Text, Double)
                End If

                cmd = New SqlClient.SqlCommand

                cmd.Connection = conMember
                dtFeesCategory = New DataTable


                ' Loads every fee for memberId that has a nonzero ClAmount. memberId and conMember
                ' are state set outside this handler.
                Dim strSql As String = "SELECT MemberOpeningAmount.FeesId,FeesName,CmpAcId,ClAmount FROM MemberOpeningAmount INNER JOIN Fees ON MemberOpeningAmount.FeesId=Fees.FeesId" _
                 & " WHERE MemberId = @MemberId AND MemberOpeningAmount.ClAmount <> 0"


                cmd = New SqlClient.SqlCommand(strSql, conMember)
                cmd.Parameters.AddWithValue("@MemberId", memberId)

                Dim sdptax As New SqlClient.SqlDataAdapter(cmd)

                sdptax.Fill(dtFeesCategory)
                Dim allowableLimit As Double
                ' The fee id from column 1 is concatenated straight into the DataTable filter
                ' expression, so the first matching row gives the extra allowance.
                dr = dtFeesCategory.Select(" FeesId=" & dgvFeesCollection.CurrentRow.Cells(1).Value)
                If dr.Count > 0 Then

                    allowableLimit = Val(dr(0)("ClAmount").ToString) + Val(dgvFeesCollection.CurrentRow.Cells(5).Value)

                Else

                    ' If the fee has no nonzero opening amount, the ceiling is just column 5.
                    allowableLimit = Val(0) + Val(dgvFeesCollection.CurrentRow.Cells(5).Value)

                End If
                If Val(newValue) <= Val(allowableLimit) Then
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    fillTotal()
                Else
                    ' In edit mode a rejected value is still reset to column 5 (extAmt), while the
                    ' message reports the larger allowableLimit.
                    CType(sender, TextBox).Text = extAmt.ToString("0.00")
                    dgvFeesCollection.CurrentCell.Value = CType(sender, TextBox).Text
                    uMsgE("Invalid Amount (Max Amount : " & allowableLimit & ")")
                End If

            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim tn As SqlClient.SqlTransaction
        Dim errFlag As Boolean
        Try
            ' AndAlso runs the checks in order and stops at the first failure, so isValidEdit only
            ' runs once the save and net-amount checks pass.
            If isValidSave() AndAlso isValidNetAmount() AndAlso isValidEdit() Then
                tn = conMember.BeginTransaction
                ' errFlag is True only between BeginTransaction and Commit. Rollback therefore
                ' happens only when save or Commit fails, and not when a later step such as
                ' refreshForm throws after the data is committed.
                errFlag = True
                save(tn)
                tn.Commit()
                errFlag = False
                uMsgE("Transaction Saved")
                ' After a commit, editMode takes changeMode's result, and member selection plus
                ' the Cash and Cheque buttons are disabled before the form is refreshed.
                editMode = changeMode(Me, cnstFormCaption, True)
                btnPopMember.Enabled = False
                rdbCash.Enabled = False
                rdbCheque.Enabled = False
                refreshForm()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            If errFlag Then tn.Rollback()
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            ' selectFeesCollection leaves its choice in gSelectReturnId, and -1 means nothing was
            ' picked.
            selectFeesCollection()
            If gSelectReturnId <> -1 Then
                ' The form is refreshed before loadFees fills it. RefundId is stored afterwards
                ' for later save or cancel calls.
                refreshForm()
                loadFees(gSelectReturnId)
                RefundId = gSelectReturnId
                chkSelectAll.Visible = True
                ' Setting Checked here raises CheckedChanged, but that handler acts only when
                ' chkSelectAll is the active control.
                chkSelectAll.Checked = True
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnCheque_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheque.Click
        Try
            ' Toggles the cheque panel and puts focus on the cheque number only when the panel
            ' opens.
            If grpCheque.Visible = True Then
                grpCheque.Visible = False
            Else
                grpCheque.Visible = True
                txtChequeNo.Focus()
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnChequeClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChequeClose.Click
        grpCheque.Visible = False
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' The panel closes only when isValidOk passes, so invalid cheque details keep it open.
            If isValidOk() Then
                grpCheque.Visible = False
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim tn As SqlClient.SqlTransaction
        Dim errFlag As Boolean
        Try
            ' The refund number is shown in the confirmation, and the transaction starts only
            ' after isValidCancel passes and the user confirms.
            If isValidCancel() AndAlso uMsgBoxCancel(cnstFormCaption, "Refund No. " & txtRefundNo.Text) Then
                tn = conMember.BeginTransaction
                ' Same errFlag pattern as save: rollback only for failures inside cancel or
                ' Commit.
                errFlag = True
                cancel(tn)
                tn.Commit()
                errFlag = False
                refreshForm()
            End If
            Cursor = Cursors.Default
            btnPopMember.Focus()
        Catch ex As Exception
            If errFlag Then tn.Rollback()
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmFeesCollection_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key handling at form level is handed to nextControlOnKeyDown for moving between
        ' controls.
        nextControlOnKeyDown(e, Me)
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            ' Delete in the name box clears the member's fields, resets the grid through initGrid
            ' and sets the total to "0.00".
            If e.KeyValue = vbKeyDelete Then
                txtName.Clear()
                txtMembershipNo.Clear()
                txtFeesCategory.Clear()
                initGrid()
                txtTotal.Text = "0.00"
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While editMode is True the time box keeps its loaded value instead of following the
        ' clock.
        If Not editMode Then
            txtTime.Text = Now.ToLongTimeString
        End If
    End Sub

    Private Sub chkSelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        If IsNothing(ActiveControl) = False Then
            If ActiveControl.Name = "chkSelectAll" Then
                ' The grid's pending edit is committed before the checkbox column is overwritten.
                dgvFeesCollection.CommitEdit(DataGridViewDataErrorContexts.Commit)
                If chkSelectAll.Checked = True Then
                    ' First pass: each eligible row is locked and ticked, and fillTotal runs once
                    ' per row index, including rows that are not eligible.
                    For value As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                        If (dgvFeesCollection.Rows(value).Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.Rows(value).Cells(4).Value)) Then

                            dgvFeesCollection.Item(0, value).ReadOnly = True

                            dgvFeesCollection.Item(0, value).Value = True

                        End If
                        fillTotal()
                    Next
                    ' Second pass: the same eligible rows are unlocked so the user can untick
                    ' single fees, and they remain ticked.
                    For index = 0 To dgvFeesCollection.Rows.Count - 1
                        If (dgvFeesCollection.Rows(index).Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.Rows(index).Cells(4).Value)) Then

                            dgvFeesCollection.Item(0, index).ReadOnly = False

                            dgvFeesCollection.Item(0, index).Value = True


                            dgvFeesCollection.Item(0, index).Value = True
                        End If
                    Next
                Else
                    ' Unchecking mirrors the checking path: lock and untick with a total refresh
                    ' per row, then unlock.
                    For value As Integer = 0 To dgvFeesCollection.Rows.Count - 1
                        If (dgvFeesCollection.Rows(value).Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.Rows(value).Cells(4).Value)) Then

                            dgvFeesCollection.Item(0, value).ReadOnly = True

                            dgvFeesCollection.Item(0, value).Value = False

                        End If
                        fillTotal()
                    Next
                    For index = 0 To dgvFeesCollection.Rows.Count - 1
                        If (dgvFeesCollection.Rows(index).Cells(1).Value <> Nothing) And (Not IsDBNull(dgvFeesCollection.Rows(index).Cells(4).Value)) Then

                            dgvFeesCollection.Item(0, index).ReadOnly = False

                            dgvFeesCollection.Item(0, index).Value = False

                        End If

                    Next
                End If
            End If
        End If

    End Sub

    Private Sub dgvFeesCollection_CellContentDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFeesCollection.CellContentDoubleClick
        ' A double-click on cell content runs the full content-click logic, including the
        ' change-flag scan.
        dgvFeesCollection_CellContentClick(sender, e)
    End Sub

    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            ' selectMember leaves its choice in gSelectReturnId, and -1 means cancelled. Focus
            ' moves to chkSelectAll either way.
            selectMember()
            If gSelectReturnId <> -1 Then
                loadMember(gSelectReturnId)
            End If
            chkSelectAll.Focus()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbBank_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbBank.CheckedChanged
        If IsNothing(ActiveControl) = False Then
            If ActiveControl.Name = "rdbBank" Then
                ' Shows the bank panel and hides the others. Focus goes to the bank dropdown
                ' before the fonts are restyled.
                grpBank.Visible = True
                btnBank.Visible = True
                grpUPI.Visible = False
                btnUPI.Visible = False
                grpCheque.Visible = False
                btnCheque.Visible = False
                ClearPaymodeDetails()
                ddlBankcollected.Focus()
                setRadiobutton()
            End If
        End If
    End Sub

    Private Sub btnUpiOk_Click(sender As System.Object, e As System.EventArgs) Handles btnUpiOk.Click
        Try
            ' The UPI panel closes only once a UPI bank is selected.
            If isValidUPIOk() Then
                grpUPI.Visible = False
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnUpiClose_Click(sender As System.Object, e As System.EventArgs) Handles btnUpiClose.Click
        grpUPI.Visible = False
    End Sub

    Private Sub btnUPI_Click(sender As System.Object, e As System.EventArgs) Handles btnUPI.Click
        Try
            ' Toggles the UPI panel and focuses its bank dropdown only when it opens.
            If grpUPI.Visible = True Then
                grpUPI.Visible = False
            Else
                grpUPI.Visible = True
                ddlUpiBank.Focus()
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnBankOk_Click(sender As System.Object, e As System.EventArgs) Handles btnBankOk.Click
        Try
            ' The bank panel closes only once a collection bank is selected.
            If isValidBankOk() Then
                grpBank.Visible = False
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnBankClose_Click(sender As System.Object, e As System.EventArgs) Handles btnBankClose.Click
        grpBank.Visible = False
    End Sub

    Private Sub btnBank_Click(sender As System.Object, e As System.EventArgs) Handles btnBank.Click
        Try
            ' Toggles the bank panel and focuses its dropdown only when it opens.
            If grpBank.Visible = True Then
                grpBank.Visible = False
            Else
                grpBank.Visible = True
                ddlBankcollected.Focus()
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbUPI_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdbUPI.CheckedChanged
        If IsNothing(ActiveControl) = False Then
            If ActiveControl.Name = "rdbUPI" Then
                ' Shows the UPI panel and hides the others. Details are cleared and fonts restyled
                ' before focus moves to the UPI dropdown.
                grpUPI.Visible = True
                btnUPI.Visible = True
                grpBank.Visible = False
                btnBank.Visible = False
                grpCheque.Visible = False
                btnCheque.Visible = False
                ClearPaymodeDetails()
                setRadiobutton()
                ddlUpiBank.Focus()
            End If
        End If
    End Sub

    Private Sub dgvFeesCollection_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvFeesCollection.DataError
        ' Grid data errors, such as a value that does not fit its cell type, are absorbed here and
        ' are not thrown as exceptions.
        e.ThrowException = False
    End Sub

End Class
