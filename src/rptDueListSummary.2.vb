' Builds a due-list summary form. It fills the filter combo boxes, prepares a grid and a matching
' DataTable, and for each member row it is given, runs a query that totals unpaid fees per fee
' head. Setup runs init, then initForm, which fills the combos, defines dueDt's columns and calls
' refreshFrm to reset filters, SMS controls and the grid. refreshFrm reads the SMS registry option
' before calling initGrid, and both initGrid and informCaption use that value to show or size the
' selection column. receiveFeesDues is called once per member and appends rows to dgvDueList and
' dueDt together, sharing the slNo counter across calls.
Imports System.Data.SqlClient

Partial Public Class rptDueListSummary
    Inherits System.Windows.Forms.Form

    Private Sub init()
        dtSMSColAdd()
        initForm()
        dsColAdd()
    End Sub

    ''' <summary>
    ''' initCombo runs here and again inside refreshFrm, so the combos are filled twice on first
    ''' load. dueDt gets its columns only here, and refreshFrm later clears just its rows.
    ''' </summary>
    Private Sub initForm()
        initCombo()
        dueDtColAdd()
        refreshFrm()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshFrm()
        editMode = False
        initCombo()
        ' -9999 is the value receiveFeesDues treats as no filter for fees and installment, so
        ' resetting to it drops both filters.
        cboFees.SelectedValue = -9999L
        cboFeesCategory.SelectedValue = -9999L
        cboInstallment.SelectedValue = -9999L
        dgvDueList.Rows.Clear()
        cboFeesCategory.Focus()
        dueDt.Rows.Clear()
        gbFormatSettings.Visible = False
        tbSendSMS.Visible = False
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GbxSortBy.Enabled = True
        rbnName.Checked = True
        ' smsOption must be read before initGrid below, because initGrid and informCaption use it
        ' to show the select column and choose column widths.
        smsOption = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
        If smsOption = "" Then
            btnSMS.Enabled = False
        Else
            btnSMS.Enabled = True
        End If

        btnSend.Enabled = True
        initGrid()

        formatId = -1
        formtID = -1
        firstMember = 0
        btnPrev.Visible = True
        btnNext.Visible = True
        lblSendTo1.Visible = True
        lblSendTo.Visible = True
        btnSmsTabRefresh.Visible = True
        ToolStrip1.Visible = True
        grpFormatSettings.Visible = True
        txtSMSPreview.Visible = True
        ' Select-all stays hidden until receiveFeesDues loads rows and finds an SMS option set.
        chkSelectAll.Visible = False
        dtSMS.Rows.Clear()

    End Sub

    Private Sub initCombo()
        ' Each combo lists only the categories, installments and fees that appear in FeesSchedule.
        ' The installment combo's value is Installment.SlNo, which receiveFeesDues compares with
        ' InstOrder.
        ucbofillAdvanced("DISTINCT FS.FeesCategoryId", "FeesCategory", "FeesSchedule AS FS INNER JOIN FeesCategoryMaster AS FC ON FC.FeesCategoryId=FS.FeesCategoryId", cboFeesCategory, conMember, True, False, False, False, "''", "Asc")
        ucbofillAdvanced("DISTINCT I.SlNo", "InstallmentName", "FeesSchedule AS FS INNER JOIN Installment AS I ON FS.InstallmentId=I.InstallmentId", cboInstallment, conMember, True, False, False, False, "''", "Asc")
        ucbofillAdvanced("DISTINCT FS.FeesId", "FeesName", "FeesSchedule AS FS INNER JOIN Fees AS F ON FS.FeesId=F.FeesId", cboFees, conMember, True, False, False, False, "''", "Asc")

        ' Both SMS format lists show only this form's formats that have detail rows in
        ' CustomFormatDet.
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSMSFormat, conMember, False, False, 2, "")
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSendSMSFormat, conMember, False, False, 2, "")
    End Sub

    Private Sub initGrid()
        dgvDueList.Columns.Clear()

        dgvDueList.RowHeadersVisible = False
        dgvDueList.AllowUserToAddRows = False
        dgvDueList.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvDueList.AllowUserToResizeRows = False
        dgvDueList.AllowUserToResizeColumns = False
        dgvDueList.AllowUserToDeleteRows = True
        ' Twelve headers are created, then the checkbox is inserted at index 0. That shifts them
        ' so Sl.No. becomes column 1, the information columns 4 to 6, Fees 7 and Total 8, and
        ' every later index in this file uses these shifted positions.
        uDgdfillHeader(dgvDueList, New String() {"Sl.No.", "Name", "Membership No.", "Informatiom4", "Informatiom5", "Informatiom6", "Fees", "Total", "memberId", "mobileNo.", "EmailId", "Code"})
        Dim SmsCheck As New DataGridViewCheckBoxColumn ' for select SMS
        dgvDueList.Columns.Insert(0, SmsCheck)
        SmsCheck.HeaderText = "Select "
        If smsOption = "" Then
            dgvDueList.Columns(0).Visible = False
        Else
            dgvDueList.Columns(0).Visible = True
        End If

        udgdColumnAlign(dgvDueList, DataGridViewContentAlignment.MiddleCenter, New Integer() {0, 1})
        udgdColumnAlign(dgvDueList, DataGridViewContentAlignment.MiddleLeft, New Integer() {2, 3, 4, 5, 6, 7})
        udgdColumnAlign(dgvDueList, DataGridViewContentAlignment.MiddleRight, New Integer() {8})
        dgvDueList.ColumnHeadersDefaultCellStyle.Font = New Font("Tahoma", 9.25, FontStyle.Bold)
        dgvDueList.AllowUserToResizeRows = False
        ' Indexes 0 to 12 cover all thirteen columns after the checkbox insert.
        udgdColumnNotSortable(dgvDueList, New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12})
        informCaption()
        ' Only the checkbox column stays editable, so members can be ticked for SMS but amounts
        ' and names cannot be changed.
        For Each dgc In dgvDueList.Columns
            If dgc.Index <> 0 Then
                dgc.ReadOnly = True
            Else
                dgc.readonly = False
            End If
        Next

    End Sub

    Private Sub dueDtColAdd()
        dueDt.Columns.Clear()
        dueDt.Columns.Add("SlNo")
        dueDt.Columns.Add("MemberName")
        dueDt.Columns.Add("MembershipNo")
        dueDt.Columns.Add("Information4")
        dueDt.Columns.Add("Information5")
        dueDt.Columns.Add("Information6")
        dueDt.Columns.Add("FeesName")
        dueDt.Columns.Add("Total")
    End Sub

    Private Sub informCaption()
        ' Only slots 4, 5 and 6 are written. Each becomes the width weight of one information
        ' column: 1 when its registry flag is on, otherwise 0.
        Dim sapceGrid(11) As Integer
        strInfo4 = "NO"
        strInfo5 = "NO"
        strInfo6 = "NO"

        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        With dgvDueList
            ' Captions go on grid columns 4 to 6, which are the information columns after the
            ' checkbox insert.
            .Columns(4).HeaderText = gInfo4Caption
            .Columns(5).HeaderText = gInfo5Caption
            .Columns(6).HeaderText = gInfo6Caption
        End With

        If gShowInfo4 = True Then
            sapceGrid(4) = 1
            strInfo4 = "YES"
        Else
            sapceGrid(4) = 0
        End If

        If gShowInfo5 = True Then
            sapceGrid(5) = 1
            strInfo5 = "YES"
        Else
            sapceGrid(5) = 0
        End If

        If gShowInfo6 = True Then
            sapceGrid(6) = 1
            strInfo6 = "YES"
        Else
            sapceGrid(6) = 0
        End If
        If smsOption = "" Then
            ' The two weight arrays differ only in the first and third entries. Without an SMS
            ' option the first weight is 0, matching the hidden checkbox column.
            uDgdSetColumnWidthAuto(dgvDueList, New Double() {0, 0.6, 1, 1, sapceGrid(4), sapceGrid(5), sapceGrid(6), 1, 1, 0, 0, 0})
        Else
            uDgdSetColumnWidthAuto(dgvDueList, New Double() {0.5, 0.6, 1.5, 1, sapceGrid(4), sapceGrid(5), sapceGrid(6), 1, 1, 0, 0, 0})
        End If

    End Sub

    ''' <summary>
    ''' Val reads only the leading numeric part, so the text placed in the SQL is always a number.
    ''' For example, "12abc" gives "12", and Nothing or DBNull become "" and then "0".
    ''' </summary>
    Private Function sqlNumber(ByVal value As Object) As String
        Return CStr(Val(Convert.ToString(value)))
    End Function

    ''' <summary>
    ''' Appends one grid row and one dueDt row per fee head that member grdIdx of membdt still owes.
    ''' membdt must supply FeesCategoryId, MemberId, MemberName, MembershipNo, Information4 to 6,
    ''' MobileNo, EmailId and CountryCode.
    ''' </summary>
    Private Sub receiveFeesDues(ByVal membdt As DataTable, ByVal grdIdx As Integer)
        Dim strCond1 As String
        ' When a filter is not set, strCond1 or strCond2 stays Nothing, and VB concatenation
        ' treats it as an empty string, so the query runs without that condition.
        If cboFees.SelectedValue <> -9999 Then
            strCond1 = " AND Fees.FeesId=" & sqlNumber(cboFees.SelectedValue)
        End If
        Dim strCond2 As String
        If cboInstallment.SelectedValue <> -9999 Then
            ' Caps dues at the chosen installment's order. For example, selecting the installment
            ' with SlNo 3 includes installments 1, 2 and 3.
            strCond2 = " AND AmtToPay .InstOrder <= " & sqlNumber(cboInstallment.SelectedValue)
        End If
        Dim strQuery As String
        ' Q1 takes the category's scheduled fees plus the member's additional fees, and Q2
        ' attaches the member's add-or-less adjustment for the same installment and fee. A
        ' percentage wins over a fixed adjustment: Shamt 1000 with AmountPer 10 gives 1100, while
        ' a null AmountPer with AddAmt -200 gives 800. Payments from non-cancelled collections are
        ' summed per fee and installment and subtracted. Rows whose balance is exactly zero are
        ' dropped, and the rest are summed per fee.
        strQuery = "(SELECT DUE.FeesId,DUE.FeesName,SUM(DUE.Amount) AS Amount FROM " & _
        "(SELECT  AmtToPay.FeesId,AmtToPay.CmpAcId,AmtToPay.FeesName,AmtToPay.FeeOrder," & _
        " AmtToPay.Amt AS Amount,AmtToPay.InstallmentId,AmtToPay.InstallmentName,AmtToPay.InstOrder" & _
        " FROM ( SELECT Q4.InstallmentId,Q4.InstallmentName,Q4.InstOrder,Q4.FeesId,Q4.CmpAcId,Q4.FeesName,Q4.FeeOrder," & _
        " (Q4.Amount- ISNULL(PaidFees.PAmount,0)) AS Amt FROM ( SELECT Q3.InstallmentId,Q3.InstallmentName,Q3.InstOrder,Q3.FeesId,Q3.CmpAcId,Q3.FeesName,Q3.FeeOrder," & _
        "CASE WHEN Q3.AmountPer IS NULL THEN CASE WHEN Q3.AddAmt IS NULL THEN Q3.Shamt" & _
        " ELSE Q3.Shamt + Q3.AddAmt END ELSE	Q3.Shamt + (Q3.Shamt * Q3.AmountPer /100)" & _
        " END AS Amount FROM (SELECT Q1.InstallmentId,Q1.InstallmentName,Q1.InstOrder,Q1.FeesId,Q1.CmpAcId," & _
        "Q1.FeesName,Q1.FeeOrder,Q1.Amount AS Shamt,Q2.AmountPer, Q2.Amount AS AddAmt " & _
        "FROM (SELECT Installment.InstallmentId, Installment.InstallmentName, Installment.SlNo AS InstOrder," & _
        " Fees.FeesId, Fees.CmpAcId, Fees.FeesName, Fees.SlNo AS FeeOrder,FeesSchedule.Amount" & _
        " FROM  FeesSchedule INNER JOIN Installment ON FeesSchedule.InstallmentId = Installment.InstallmentId " & _
        "INNER JOIN Fees ON FeesSchedule.FeesId = Fees.FeesId   " & _
        "WHERE FeesSchedule.FeesCategoryId = " & sqlNumber(membdt.Rows(grdIdx)("FeesCategoryId")) & _
        strCond1 & "  " & _
        "UNION ALL " & _
        "SELECT  Installment.InstallmentId, Installment.InstallmentName, " & _
        "Installment.SlNo AS InstOrder, Fees.FeesId, Fees.CmpAcId, Fees.FeesName," & _
        "Fees.SlNo AS FeeOrder, MemberFeesAdditional.Amount " & _
        "FROM    MemberFeesAdditional INNER JOIN " & _
        "Installment ON MemberFeesAdditional.InstallmentId = Installment.InstallmentId INNER JOIN " & _
        "Fees ON MemberFeesAdditional.FeesId = Fees.FeesId " & _
        "WHERE MemberFeesAdditional.MemberId = " & sqlNumber(membdt.Rows(grdIdx)("MemberId")) & strCond1 & ") AS Q1 " & _
        "Left Join " & _
        "(SELECT     MemberId, InstallmentId, FeesId, AmountPer, Amount " & _
        "FROM    MemberFeesAddorLess WHERE MemberId = " & sqlNumber(membdt.Rows(grdIdx)("MemberId")) & ") " & _
        "Q2 ON Q1.InstallmentId=Q2.InstallmentId AND Q1.FeesId=Q2.FeesId) As Q3 ) AS Q4 " & _
        "Left Join " & _
        "(SELECT FeesId, InstallmentId, Sum(Amount) AS PAmount " & _
        "FROM ( " & _
        "SELECT FeesCollectionDet.FeesId, FeesCollectionDet.InstallmentId," & _
        "FeesCollectionDet.Amount FROM FeesCollection INNER JOIN FeesCollectionDet " & _
        "ON FeesCollection.BillNoId = FeesCollectionDet.BillNoId WHERE " & _
        "FeesCollection.MemberId = " & sqlNumber(membdt.Rows(grdIdx)("MemberId")) & " " & _
        "AND CancelStatus='N') AS PaidAmt " & _
        "GROUP BY PaidAmt.FeesId, PaidAmt.InstallmentId) PaidFees " & _
        "ON Q4.FeesId=PaidFees.FeesId AND Q4.InstallmentId=PaidFees.InstallmentId) AS AmtToPay " & _
        "WHERE AmtToPay.Amt <>0 " & strCond2 & " ) AS DUE	" & _
        "GROUP BY 	DUE.FeesId,DUE.FeesName)"
        ' The result has one row per fee with FeesId, FeesName and Amount. For example, 1100 due
        ' on two installments with 500 paid on the first gives 600 + 1100 = 1700.
        Dim dt As DataTable = getDataTable(strQuery, Nothing, Nothing)
        ' slNo counts members, not rows, and rises only when this member owes something. It is a
        ' shared field that is not reset here.
        If dt.Rows.Count() > 0 Then
            slNo += 1
        End If
        For i As Integer = 0 To dt.Rows.Count() - 1
            ' Grid and dueDt rows are added in lockstep. RowCount - 1 is the new row because
            ' AllowUserToAddRows is False.
            dgvDueList.Rows.Add()
            dueDt.Rows.Add()
            ' The grid serial numbers every row, while dueDt stores the member serial. For
            ' example, a second member with three fees shows 4, 5 and 6 in the grid but 2 on all
            ' three dueDt rows.
            dgvDueList(1, dgvDueList.RowCount - 1).Value = dgvDueList.RowCount
            ' The member id and contact fields fill columns 9 to 12, which dueDt does not carry.
            dgvDueList(9, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("MemberId")
            dgvDueList(2, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("MemberName")
            dgvDueList(3, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("MembershipNo").ToString
            dgvDueList(4, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("Information4").ToString
            dgvDueList(5, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("Information5").ToString
            dgvDueList(6, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("Information6").ToString
            dgvDueList(10, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("MobileNo").ToString
            dgvDueList(12, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("EmailId").ToString
            dgvDueList(11, dgvDueList.RowCount - 1).Value = membdt.Rows(grdIdx)("CountryCode").ToString
            dgvDueList(7, dgvDueList.RowCount - 1).Value = dt.Rows(i)("FeesName")
            dgvDueList(8, dgvDueList.RowCount - 1).Value = dt.Rows(i)("Amount")

            'Save data
            dueDt.Rows(dueDt.Rows.Count - 1).Item(0) = slNo
            ' dueDt keeps only the eight display values, indexed 0 to 7 in the order dueDtColAdd
            ' defined them.
            dueDt.Rows(dueDt.Rows.Count - 1).Item(1) = membdt.Rows(grdIdx)("MemberName")
            dueDt.Rows(dueDt.Rows.Count - 1).Item(2) = membdt.Rows(grdIdx)("MembershipNo").ToString
            dueDt.Rows(dueDt.Rows.Count - 1).Item(3) = membdt.Rows(grdIdx)("Information4").ToString
            dueDt.Rows(dueDt.Rows.Count - 1).Item(4) = membdt.Rows(grdIdx)("Information5").ToString
            dueDt.Rows(dueDt.Rows.Count - 1).Item(5) = membdt.Rows(grdIdx)("Information6").ToString
            dueDt.Rows(dueDt.Rows.Count - 1).Item(6) = dt.Rows(i)("FeesName")
            dueDt.Rows(dueDt.Rows.Count - 1).Item(7) = dt.Rows(i)("Amount")
        Next
        ' The select-all box is shown only with an SMS option, and it is unchecked after each
        ' member so that newly added rows start unselected.
        If smsOption = "" Then
            chkSelectAll.Visible = False
        Else
            chkSelectAll.Visible = True
        End If
        chkSelectAll.Checked = False
    End Sub


End Class
