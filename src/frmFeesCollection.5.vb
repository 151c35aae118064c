' Lets the user pick a fees bill, loads a saved bill and its fee lines into the form, checks
' payment-mode input, and reverses refundable fee amounts when a bill is cancelled or deleted.
' loadFees fills the header controls and sets the payment-mode radio buttons and panels. It then
' rebuilds dgvFeesCollection as installment heading rows, each followed by its fee rows. cancel
' and delete both walk the grid rows ticked in column 1, so they rely on loadFees having filled
' the grid and on the form's billNoId and serNo fields matching the current bill. They do their
' database work inside the SqlTransaction the caller passes in.
Imports System.Data.SqlClient
Partial Public Class frmFeesCollection
    Inherits Form

    ''' <summary>
    ''' Sets up the shared frmSelect picker to list bills, then shows it modally. Only the first
    ''' five expressions are real columns. The five trailing '' expressions are blank placeholders,
    ''' kept hidden by zero widths in currColWidth.
    ''' </summary>
    Private Sub selectFeesCollection()
        With frmSelect
            ' The date expression formats BillDate with SQL style 106 (dd Mon yyyy) and replaces
            ' the spaces with slashes, giving dd/Mon/yyyy. The CASE maps C, B and U to names and
            ' shows every other code as Cheque, including the 'Q' that loadFees reads as cheque.
            .LoadSelectDet("FeesCollection.BillNoId"              _
            , "BillNo"                                            _
            , "REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/')" _
            , "MemberName"                                        _
            , "BillAmount"                                        _
            , "CASE WHEN PaymentMode = 'C' THEN 'Cash'" _
                  & "   WHEN PaymentMode = 'B' THEN 'Bank'" _
                  & "   WHEN PaymentMode = 'U' THEN 'UPI'" _
                    & "  ELSE 'Cheque' END "   _
            , "''"                                                _
            , "''"                                                _
            , "''"                                                _
            , "''"                                                _
            , "''"                                                _
            )
            
            ' The inner join lists only bills whose MemberId still has a Member row.
            .currTable = " FeesCollection " _
                      & "INNER JOIN Member " _
                      & "ON FeesCollection.MemberId=Member.MemberId "

            ' BillNo is cast to INT so bill numbers sort numerically, highest first; as text, '10'
            ' would sort before '9'. Any BillNo that cannot convert to INT makes the query fail.
            .currOrderBy = "CAST(BillNo AS INT) DESC,REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/'),MemberName"
            .IsExtendedSearch = False
            ' Places the picker relative to this form's screen position, 40 pixels right and 204
            ' down.
            .currLeft = Location.X + 40
            .currTop = Location.Y + 204
            .currConn = conMember
            ' "1=1" applies no filter, so all joined bills are listed.
            .currWhere = "1=1"

            .currFormHW(283, 740)
            .currCapName1 = "Bill No."
            .currCapName2 = "Bill Date"
            .currCapName3 = "Name"
            .currCapName4 = "Net Amount"
            .currCapName5 = "Payment Mode"


            ' Only the first five columns get width; the placeholder columns stay hidden, matching
            ' currCols = 5.
            .currColWidth(1, 1, 1, 1, 1, 0, 0, 0, 0, 0)
            .currCols = 5

            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Loads bill currentId into the form. The header query also joins FeesCategoryMaster, so a
    ''' bill whose member or fee category row is missing returns no header row. In that case the
    ''' header controls are left as they were, yet the detail grid below is still loaded.
    ''' </summary>
    Private Sub loadFees(currentId As Long)
        Dim sqlCmd As String
        Dim dt As DataTable = New DataTable
        sqlCmd = "SELECT FeesCollection.BillNoId,BillNo,MemberName,Member.MemberId,MembershipNo " _
                & ",REPLACE(CONVERT(VARCHAR(11),BillDate,106),' ','/') AS BillDate " _
                & ", BillTime,PaymentMode ,TotalAmount,Fine,Discount " _
                & ",BillAmount,FeesCollection.Remarks,CancelStatus" _
                & ",AmtPaid,Balance,JoId,SerNo,CollectedBankId,UpiRemarks," _
                & "  CChequeNo,CChequeBank,CBankId" & ",REPLACE(CONVERT(VARCHAR(11),CChequeDate,106),' ','/') AS CChequeDate" _
                 & ",Member.FeesCategoryId,FeesCategory" _
                & " FROM  FeesCollection " _
                & " INNER JOIN Member ON " _
                & " FeesCollection.MemberId = Member.MemberId " _
                 & " INNER JOIN FeesCategoryMaster" _
                & " ON Member.FeesCategoryId=FeesCategoryMaster.FeesCategoryId" _
                & " WHERE FeesCollection.BillNoId=" & currentId

        dt = getDataTable(sqlCmd, conMember)


        ' Only a found bill switches the form to edit mode. Member selection and the payment-mode
        ' radios are then locked, so a saved bill's member and mode cannot be changed.
        If dt.Rows.Count > 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)
            btnPopMember.Enabled = False
            rdbCash.Enabled = False
            rdbCheque.Enabled = False
            rdbBank.Enabled = False
            rdbUPI.Enabled = False
            memberId = dt.Rows(0)("MemberId")
            feesCategoryId = dt.Rows(0)("FeesCategoryId")

            txtBillNo.Text = dt.Rows(0)("BillNo").ToString
            txtName.Text = dt.Rows(0)("MemberName").ToString
            txtMembershipNo.Text = IIf(IsDBNull(dt.Rows(0)("MembershipNo")) = False, dt.Rows(0)("MembershipNo").ToString, String.Empty)
            txtFeesCategory.Text = dt.Rows(0)("FeesCategory").ToString
            ' BillDate arrives as dd/Mon/yyyy text, not a date. Assigning it to the picker, and to
            ' billdate further down, relies on VB's implicit string-to-Date conversion.
            dtpDate.Value = dt.Rows(0)("BillDate")
            txtTime.Text = dt.Rows(0)("BillTime")

            txtTotal.Text = dt.Rows(0)("TotalAmount")
            txtFine.Text = dt.Rows(0)("Fine")
            txtDiscount.Text = dt.Rows(0)("Discount")
            txtNetAmount.Text = dt.Rows(0)("BillAmount")

            billdate = dt.Rows(0)("BillDate")

            ' fine, discount and netAmount keep the loaded figures in form fields, separate from
            ' the text boxes the user can edit.
            fine = dt.Rows(0)("Fine")
            discount = dt.Rows(0)("Discount")
            netAmount = dt.Rows(0)("BillAmount")



            txtRemarks.Text = IIf((IsDBNull(dt.Rows(0)("Remarks"))) = False, dt.Rows(0)("Remarks").ToString, String.Empty)
            ' The cancelled label shows only when CancelStatus is 'Y'.
            lblCancel.Visible = IIf(dt.Rows(0)("CancelStatus") = "Y", True, False)

            ' The radios follow PaymentMode: C cash, Q cheque, B bank, U UPI. Any other code
            ' leaves all four unchecked, so none of the branches below runs.
            rdbCash.Checked = IIf(dt.Rows(0)("PaymentMode") = "C", True, False)
            rdbCheque.Checked = IIf(dt.Rows(0)("PaymentMode") = "Q", True, False)
            rdbBank.Checked = IIf(dt.Rows(0)("PaymentMode") = "B", True, False)
            rdbUPI.Checked = IIf(dt.Rows(0)("PaymentMode") = "U", True, False)

            ' Only the cash branch shows amount paid and balance. The cash, bank and UPI branches
            ' set joId; the cheque branch does not.
            If rdbCash.Checked Then
                joId = dt.Rows(0)("JoId")
                txtAmountPaid.Text = dt.Rows(0)("AmtPaid")
                txtBalanceAmount.Text = dt.Rows(0)("Balance")
                grpCheque.Visible = False
                btnCheque.Visible = False

                btnBank.Visible = False
                btnUPI.Visible = False
                lblAmtPaid.Visible = True
                lblBalance.Visible = True
                txtAmountPaid.Visible = True
                txtBalanceAmount.Visible = True

            ElseIf rdbCheque.Checked Then
                ' Cheque mode hides the cash fields and shows the cheque group.
                lblAmtPaid.Visible = False
                lblBalance.Visible = False
                txtAmountPaid.Visible = False
                txtBalanceAmount.Visible = False
                btnCheque.Visible = True

                btnBank.Visible = False
                btnUPI.Visible = False
                grpCheque.Visible = True

                ' When SerNo is present, the cheque details come from ReceivedCheques through
                ' loadReceiveCheque. Otherwise they come from the C-prefixed columns on the bill
                ' itself. serNo is kept because cancel deletes the ReceivedCheques rows by it.
                If IsDBNull(dt.Rows(0)("SerNo")) = False Then
                    serNo = dt.Rows(0)("SerNo").ToString()
                    loadReceiveCheque(serNo)
                Else
                    txtChequeNo.Text = dt.Rows(0)("CChequeNo").ToString()
                    dtpChequeDate.Value = dt.Rows(0)("CChequeDate")
                    txtChequeBank.Text = dt.Rows(0)("CChequeBank").ToString()
                    ddlBank.SelectedValue = dt.Rows(0)("CBankId")

                End If

            ElseIf rdbBank.Checked Then
                joId = dt.Rows(0)("JoId")
                lblAmtPaid.Visible = False
                lblBalance.Visible = False
                txtAmountPaid.Visible = False
                txtBalanceAmount.Visible = False
                ' Bank and UPI modes both read CollectedBankId, each into its own combo box.
                ddlBankcollected.SelectedValue = dt.Rows(0)("CollectedBankId")
                btnCheque.Visible = False

                btnBank.Visible = True
                btnUPI.Visible = False
                grpBank.Visible = True
            ElseIf rdbUPI.Checked Then
                joId = dt.Rows(0)("JoId")
                lblAmtPaid.Visible = False
                lblBalance.Visible = False
                txtAmountPaid.Visible = False
                txtBalanceAmount.Visible = False
                ddlUpiBank.SelectedValue = dt.Rows(0)("CollectedBankId")
                txtUpiRemarks.Text = dt.Rows(0)("UpiRemarks").ToString
                btnCheque.Visible = False
                btnBank.Visible = False
                btnUPI.Visible = True
                grpUPI.Visible = True
            End If
           
        End If


        ' Detail query for the bill's fee lines. The inner joins drop any line whose installment
        ' or fee row is missing.
        sqlCmd = "SELECT FeesCollection.BillNoId,Installment.InstallmentId,InstallmentName,Fees.FeesId,FeesName,CmpAcId,Amount" _
               & " FROM FeesCollectionDet " _
               & " INNER JOIN FeesCollection" _
               & " ON FeesCollectionDet.BillNoId=FeesCollection.BillNoId " _
               & " INNER JOIN Installment" _
               & " ON FeesCollectionDet.InstallmentId=Installment.InstallmentId " _
               & " INNER JOIN Fees" _
               & " ON FeesCollectionDet.FeesId=Fees.FeesId" _
             & " WHERE FeesCollection.BillNoId=" & currentId

        dt = New DataTable
        dt = getDataTable(sqlCmd, conMember)

        dtEditFeesDetails = New DataTable
        ' dtEditFeesDetails gets its own table from a second run of the same query, so later
        ' changes to dt do not touch it.
        dtEditFeesDetails = getDataTable(sqlCmd, conMember)


        ' dt1 is the flattened grid layout: one heading row per installment with no fee data, then
        ' that installment's fee rows with no installment name. For example, installment A with
        ' fees F1 100 and F2 50, then installment B with F3, gives rows A, F1, F2, B, F3.
        Dim dt1 As New DataTable
        dt1.Columns.Add("InstallmentId")
        dt1.Columns.Add("InstallmentName")
        dt1.Columns.Add("FeesId")
        dt1.Columns.Add("FeesName")
        dt1.Columns.Add("CmpAcId")
        dt1.Columns.Add("Amount")


        Dim dtIns As New DataTable
        If dt.Rows.Count > 0 Then

            Dim dv As New DataView(dt)
            ' ToTable with True returns the distinct installment pairs, in the order they first
            ' appear in dt.
            dtIns = dv.ToTable(True, "InstallmentId", "InstallmentName")

            For Each drIns In dtIns.Rows
                dt1.Rows.Add(drIns("InstallmentId"), drIns("InstallmentName"), DBNull.Value, DBNull.Value, DBNull.Value, DBNull.Value)
                For Each dr In dt.Rows
                    If drIns("InstallmentId") = dr("InstallmentId") Then
                        ' "#.00" always gives two decimals: 100 becomes "100.00" and 12.5 becomes
                        ' "12.50". A zero amount becomes ".00", because # drops a leading zero.
                        dt1.Rows.Add(dr("InstallmentId"), DBNull.Value, dr("FeesId"), dr("FeesName"), dr("CmpAcId"), Convert.ToDecimal(dr("Amount")).ToString("#.00"))
                    End If
                Next
            Next

        End If

        ' Existing grid rows are reused, and rows are added only when dt1 is longer. Grid rows
        ' past the end of dt1 keep whatever they held before.
        For i As Integer = 0 To dt1.Rows.Count - 1

            If i >= dgvFeesCollection.Rows.Count Then
                dgvFeesCollection.Rows.Add()
            End If
            ' Grid column map: 2 InstallmentId, 3 installment or fee name, 4 FeesId, 5 CmpAcId, 6
            ' editable amount, 7 read-only copy of the amount.
            dgvFeesCollection.Rows(i).Cells(2).Value = dt1.Rows(i)("InstallmentId")
            dgvFeesCollection.Rows(i).Cells(3).Value = dt1.Rows(i)("InstallmentName")
            ' Heading rows show the installment name in bold. Fee rows then overwrite cell 3 with
            ' the fee name in regular font.
            dgvFeesCollection.Rows(i).Cells(3).Style.Font = New Font(dgvFeesCollection.Font, FontStyle.Bold)

            If Not IsDBNull(dt1.Rows(i)("FeesName")) Then
                dgvFeesCollection.Rows(i).Cells(3).Value = dt1.Rows(i)("FeesName")
                dgvFeesCollection.Rows(i).Cells(3).Style.Font = New Font(dgvFeesCollection.Font, FontStyle.Regular)
            End If


            dgvFeesCollection.Rows(i).Cells(5).Value = dt1.Rows(i)("CmpAcId")
            dgvFeesCollection.Rows(i).Cells(4).Value = dt1.Rows(i)("FeesId")
            dgvFeesCollection.Rows(i).Cells(6).Value = dt1.Rows(i)("Amount")
            dgvFeesCollection.Rows(i).Cells(7).Value = dt1.Rows(i)("Amount")

            dgvFeesCollection.Rows(i).Cells(2).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(3).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(5).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(4).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(7).ReadOnly = True
            ' Only fee rows get an editable amount, because heading rows hold DBNull in the amount
            ' column.
            If Not IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) Then
                dgvFeesCollection.Rows(i).Cells(6).ReadOnly = False
            Else
                dgvFeesCollection.Rows(i).Cells(6).ReadOnly = True

            End If
            dgvFeesCollection.Rows(i).Cells(1).ReadOnly = True
            dgvFeesCollection.Rows(i).Cells(0).ReadOnly = True

        Next

        ' Puts fresh checkbox cells in place through uDgdSetCell. Heading rows (InstallmentId set,
        ' no amount) get a ticked, read-only box in column 0. Fee rows (amount and FeesId set) get
        ' a ticked, editable box in column 1, the column that cancel and delete read.
        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1

            Dim checkBox As New DataGridViewCheckBoxCell
            Dim checkBoxx As New DataGridViewCheckBoxCell

            If dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) Then

                uDgdSetCell(dgvFeesCollection, 0, i, checkBox)
                dgvFeesCollection(0, i).ReadOnly = True
                dgvFeesCollection(0, i).Value = True
            ElseIf Not IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) And dgvFeesCollection.Rows(i).Cells(4).Value <> Nothing Then

                uDgdSetCell(dgvFeesCollection, 1, i, checkBoxx)
                dgvFeesCollection(1, i).ReadOnly = False
                dgvFeesCollection(1, i).Value = True

            End If

        Next

        ' This second pass makes the heading rows' column 0 boxes editable again, after the loop
        ' above set them read-only.
        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            If dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And IsDBNull(dgvFeesCollection.Rows(i).Cells(6).Value) Then
                dgvFeesCollection(0, i).ReadOnly = False
                dgvFeesCollection(0, i).Value = True
                dgvFeesCollection(0, i).Value = True

            End If
        Next

        ' Rows with no InstallmentId, such as leftover blank rows, are made read-only in every
        ' column.
        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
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
        dgvFeesCollection.Columns(0).Width = 40
        dgvFeesCollection.Columns(1).Width = 40
        dgvFeesCollection.Columns(3).Width = 540
        dgvFeesCollection.Columns(6).Width = 100

        setRadiobutton()

    End Sub
    ''' <summary>
    ''' Fills the cheque controls from the ReceivedCheques row with this serial number. If no row
    ''' matches, the controls are left unchanged.
    ''' </summary>
    Private Sub loadReceiveCheque(currentSerNo As Long)
        Dim dt As DataTable = New DataTable
        ' ChequeDate is formatted the same way as BillDate, so the picker assignment again relies
        ' on implicit string-to-Date conversion.
        dt = getDataTable("SELECT BankId,ChequeNo,ChequeBank,REPLACE(CONVERT(VARCHAR(11),ChequeDate,106),' ','/')AS ChequeDate FROM ReceivedCheques WHERE serNo = " & currentSerNo, conMember)

        If dt.Rows.Count > 0 Then
            txtChequeNo.Text = dt.Rows(0)("ChequeNo").ToString()
            dtpChequeDate.Value = dt.Rows(0)("ChequeDate")
            txtChequeBank.Text = dt.Rows(0)("ChequeBank").ToString()
            ddlBank.SelectedValue = dt.Rows(0)("BankId")

        End If

    End Sub

    ''' <summary>
    ''' Bank mode needs a collecting bank; on failure it shows a message and moves focus to the
    ''' combo box.
    ''' </summary>
    Private Function isValidBankModeOk() As Boolean
        If ddlBankcollected.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidBankModeOk = False
            ddlBankcollected.Select()
        Else
            isValidBankModeOk = True
        End If
    End Function

    ''' <summary>
    ''' UPI mode needs the same check on its own bank combo box.
    ''' </summary>
    Private Function isValidUPIModeOk() As Boolean
        If ddlUpiBank.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidUPIModeOk = False
            ddlUpiBank.Select()
        Else
            isValidUPIModeOk = True
        End If
    End Function
    ''' <summary>
    ''' Checks cheque number, then cheque bank, then collecting bank, and stops at the first
    ''' failure. IsNullOrWhiteSpace's result passes through Trim as the text "True" or "False" and
    ''' is converted back for the If, so the test is simply whether the text is empty or blank.
    ''' </summary>
    Private Function isValidOk() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtChequeNo.Text)) Then
            uMsgE("Enter Cheque No.")
            isValidOk = False
            ' Clearing removes whitespace-only input before the user types again.
            txtChequeNo.Clear()
            txtChequeNo.Select()
        ElseIf Trim(String.IsNullOrWhiteSpace(txtChequeBank.Text)) Then
            uMsgE("Enter Cheque Bank")
            isValidOk = False
            txtChequeBank.Clear()
            txtChequeBank.Select()
       
        ElseIf ddlBank.SelectedValue = Nothing Then
            uMsgE("Select Collection Bank")
            isValidOk = False
            ddlBank.Select()
        Else
            isValidOk = True
        End If
    End Function
    ''' <summary>
    ''' Val reads the leading number in the text, so non-numeric text counts as 0 and passes. A
    ''' negative net amount, for example a discount larger than total plus fine, fails and moves
    ''' focus to the discount box.
    ''' </summary>
    Private Function isValidNetAmount() As Boolean
        If Val(txtNetAmount.Text) < 0 Then
            isValidNetAmount = False
            uMsgE("Invalid Net Amount")
            txtDiscount.Focus()
        Else
            isValidNetAmount = True
        End If
    End Function
    ''' <summary>
    ''' The default reason covers New mode; callers can pass another phrase.
    ''' </summary>
    Private Sub uMsgC(Optional msgReason As String = "in 'New' Mode")
        uMsgE("Cancellation is not possible " & msgReason)
    End Sub
    Private Sub uMsgD(Optional msgReason As String = "in 'New' Mode")
        uMsgE("Deletion is not possible " & msgReason)
    End Sub
    ''' <summary>
    ''' Cancelling needs edit mode. A False result from isExistCancel is treated as the bill already
    ''' being cancelled.
    ''' </summary>
    Private Function isValidCancel() As Boolean
        If Not editMode Then
            uMsgC()
            isValidCancel = False
            btnPopMember.Focus()
        ElseIf Not isExistCancel() Then
            uMsgE("Can't edit,bill already cancelled")
            isValidCancel = False

        Else
            isValidCancel = True
        End If

    End Function
    ''' <summary>
    ''' Deleting follows the same rules as isValidCancel, with its own messages.
    ''' </summary>
    Private Function isValidDeleteCollection() As Boolean
        If Not editMode Then
            uMsgD()
            isValidDeleteCollection = False
            btnPopMember.Focus()
        ElseIf Not isExistCancel() Then
            uMsgE("Can't delete,bill already cancelled")
            isValidDeleteCollection = False

        Else
            isValidDeleteCollection = True
        End If

    End Function
    ''' <summary>
    ''' For each fee row ticked in column 1 whose fee isRefundablefee reports as refundable, calls
    ''' UpdateClosingAmount with FeesId, billNoId and InstallmentId, all inside sqlTran. It then
    ''' runs the reversal for the payment mode.
    ''' </summary>
    Private Sub cancel(sqlTran As SqlTransaction)

        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            Dim c As DataGridViewCell

            c = dgvFeesCollection(1, i)

            ' The tick may be stored as True, CheckState.Checked or 1, so all three are accepted.
            If c.Value = True Or c.Value = CheckState.Checked Or c.Value = 1 Then
                ' Rows without both InstallmentId and FeesId, that is heading rows and blank rows,
                ' are skipped.
                If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And dgvFeesCollection.Rows(i).Cells(4).Value <> Nothing) Then
                    If isRefundablefee(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value) Then

                        UpdateClosingAmount(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value, billNoId, dgvFeesCollection.Rows(i).Cells(2).Value)

                    End If
                End If
            End If



            c = Nothing
        Next

        If rdbCash.Checked Then
            cancelCashMode(sqlTran)
        ElseIf rdbBank.Checked Then
            cancelBankMode(sqlTran)
        ElseIf rdbUPI.Checked Then
            cancelUPIMode(sqlTran)
        Else
            ' The Else covers cheque mode and also the case where no radio is checked. The
            ' ReceivedChequeDetails rows are deleted before the ReceivedCheques rows that share
            ' the same SerNo.
            cancelChequeMode(sqlTran)
            deleteRecords("ReceivedChequeDetails", "SerNo=" & serNo, conMember, sqlTran)
            deleteRecords("ReceivedCheques", "SerNo=" & serNo, conMember, sqlTran)
        End If
    End Sub
    ''' <summary>
    ''' Reverses refundable fee amounts with the same row selection as cancel, then hands the same
    ''' transaction to SavedeleteTran.
    ''' </summary>
    Private Sub delete(sqlTran As SqlTransaction)

        For i As Integer = 0 To dgvFeesCollection.Rows.Count - 1
            Dim c As DataGridViewCell

            c = dgvFeesCollection(1, i)

            If c.Value = True Or c.Value = CheckState.Checked Or c.Value = 1 Then
                If (dgvFeesCollection.Rows(i).Cells(2).Value <> Nothing And dgvFeesCollection.Rows(i).Cells(4).Value <> Nothing) Then
                    If isRefundablefee(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value) Then

                        UpdateClosingAmount(sqlTran, dgvFeesCollection.Rows(i).Cells(4).Value, billNoId, dgvFeesCollection.Rows(i).Cells(2).Value)

                    End If
                End If
            End If



            c = Nothing
        Next

        SavedeleteTran(sqlTran)
    End Sub


End Class
