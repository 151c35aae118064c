''' <summary>
''' A form for looking up one member's dues: the user picks a member and, optionally, one
''' installment, and the grid lists each installment and fee with its amount, paid and balance, plus
''' a bold totals row. On load, init fills the installment combo, builds the grid, clears all state
''' and only then adds the dtInstallment columns. The name popup sets memberId and feesCategoryId,
''' and View passes both to the SP_MEMBER_DUELIST stored procedure. With no installment chosen
''' (-9999) every returned row is shown and kept in dtMemberDue; otherwise the matching rows are
''' also copied into dtInstallment. strInstallment records which path succeeded, and Print checks it
''' and the matching table's row count before showing rptMemberDuePrint.
''' </summary>
Public Class frmMemberDueList
    Implements IObserver

#Region " ## Constants and Variables## "

    Private Const cnstFormCaption As String = "Member Due List"
    ''' <summary>
    ''' Set to -1 by refreshForm to mean no member chosen; assigned from the select dialog's return
    ''' id in btnPopupName_Click.
    ''' </summary>
    Private memberId As Long
    ''' <summary>
    ''' Read from the member row in loadMemberName and passed to the stored procedure with memberId;
    ''' -1 until a member is loaded.
    ''' </summary>
    Private feesCategoryId As Long

    ''' <summary>
    ''' Grid column indices, in the same order as the headers built in initGrid; changing the header
    ''' list means changing these to match.
    ''' </summary>
    Private cxInstallmentId As Byte = 0
    Private cxInstallment As Byte = 1
    Private cxFees As Byte = 2
    Private cxAmount As Byte = 3
    Private cxPaid As Byte = 4
    Private cxBalance As Byte = 5

    ''' <summary>
    ''' Holds the full stored procedure result for the last View; fillGrid replaces it with a new
    ''' table each time.
    ''' </summary>
    Public dtMemberDue As New DataTable
    Public strInstallment As String = "" '--Determine Whether all member due selected or not

    ''' <summary>
    ''' The three criteria strings carry a ":  " prefix and are filled by loadMemberName and
    ''' fillGrid; they are public, and this form only writes them.
    ''' </summary>
    Public strNameCriteria As String = ""
    Public strMembershipNoCriteria As String = ""
    Public strInstallmentCriteria As String = ""
    ''' <summary>
    ''' Receives a copy of the filtered rows when one installment is chosen; its columns are added
    ''' once, by columnAdd during init.
    ''' </summary>
    Public dtInstallment As New DataTable


#End Region

#Region "## Methods ##"

#Region "Initialization"

    ''' <summary>
    ''' The order matters: initGrid must build the grid before refreshForm resets it. columnAdd runs
    ''' last and only once, since adding the same column names to dtInstallment a second time would
    ''' throw.
    ''' </summary>
    Private Sub init()
        initForm()
        initCombo()
        initGrid()
        refreshForm()
        columnAdd()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Returns the form to its starting state: no member, the -9999 installment value, a blank
    ''' 15-row grid, empty totals and data tables. strInstallment is cleared, so Print refuses until
    ''' View runs again.
    ''' </summary>
    Private Sub refreshForm()
        btnPopupName.Focus()
        uTxtClear(txtName, txtMembNo)
        cboInstallment.SelectedValue = -9999L
        memberId = -1
        feesCategoryId = -1
        initFormCaption()
        refreshGrid()
        uTxtClear(txtAmount, txtPaid, txtBalance)
        dtMemberDue.Rows.Clear()
        dtInstallment.Rows.Clear()
        strInstallment = ""
    End Sub

    ''' <summary>
    ''' Refills the installment combo, keeping the user's current selection. If that value is no
    ''' longer in the refreshed list, it falls back to -9999. wMsg lets observer messages for other
    ''' lists skip the refill.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")

        Dim selStr As Long
        If wMsg = "<Installment>" Or wMsg = "" Then
            selStr = cboInstallment.SelectedValue
            ucboFillBySort("InstallmentId", "InstallmentName", "Installment", cboInstallment, conMember, False, True, 2, "SlNo")
            cboInstallment.SelectedValue = selStr
            If cboInstallment.SelectedValue = Nothing Then cboInstallment.SelectedValue = -9999L
        End If

    End Sub

    ''' <summary>
    ''' Loads from the registry which extra member information columns the select dialog shows, and
    ''' their captions. An empty caption falls back to a generic "InformationN" label.
    ''' </summary>
    Private Sub initFormCaption()
        '--Set Membership Information
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")

        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")

        If gInfo4Caption = vbNullString Then gInfo4Caption = "Information4"
        If gInfo5Caption = vbNullString Then gInfo5Caption = "Information5"
        If gInfo6Caption = vbNullString Then gInfo6Caption = "Information6"

    End Sub

#End Region

    ''' <summary>
    ''' Configures the shared select dialog for members and shows it modally; the chosen id is read
    ''' afterwards from gSelectReturnId.
    ''' </summary>
    Private Sub editMember()
        With frmSelect
            ' Each of the eight combinations of the three flags picks which Information columns to
            ' load. Unused slots of the fixed eleven-field list are filled with the literal ''.
            ' currCols and the widths count Name and Membership No. plus each shown extra column,
            ' so 4 and 6 shown gives 4 columns.
            If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = gInfo6Caption
                .currColWidth(3, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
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
            ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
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
            ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo6Caption
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currColWidth(2, 2, 0, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 2
            End If
            .currTable = " Member  "
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            ' The dialog opens offset from this form's position, not centred on the screen.
            .currLeft = Me.Location.X + 50
            .currTop = Me.Location.Y + 119
            .currConn = conMember
            .currWhere = "1=1 "
            .currFormHW(380, 695)
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Fills the name and membership number boxes and feesCategoryId for the given member. When no
    ''' row matches, all of them keep their previous values.
    ''' </summary>
    Private Sub loadMemberName(ByVal membID As Long)

        'Load Member Name etc.
        Dim sql As String
        Dim cmd As New SqlClient.SqlCommand
        Dim ds As New DataSet
        Dim da As New SqlClient.SqlDataAdapter

        sql = "SELECT MemberName,MembershipNo,FeesCategoryId FROM Member WHERE MemberId=" & membID
        cmd = New SqlClient.SqlCommand(sql, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            txtName.Text = ds.Tables(0).Rows(0)("MemberName")
            txtMembNo.Text = ds.Tables(0).Rows(0)("MembershipNo").ToString
            feesCategoryId = ds.Tables(0).Rows(0)("FeesCategoryId")

            strNameCriteria = ":  " & ds.Tables(0).Rows(0)("MemberName")
            strMembershipNoCriteria = ":  " & ds.Tables(0).Rows(0)("MembershipNo").ToString
        End If

    End Sub

#Region "General"
    ''' <summary>
    ''' Builds six columns: InstallmentId gets width weight 0, amounts are right-aligned and text
    ''' left-aligned, and no column can be sorted, so the totals row stays under the data.
    ''' </summary>
    Private Sub initGrid()
        gvMemberDue.Columns.Clear()
        uDgdfillHeader(gvMemberDue, _
                    New String() {"InstallmentId", _
                                  "Installment", _
                                  "Fees", _
                                  "Amount", _
                                  "Paid", _
                                  "Balance" _
                                 })
        uDgdSetColumnWidthAuto(gvMemberDue, New Double() {0, 2, 2, 1, 1, 1})
        udgdColumnAlign(gvMemberDue, DataGridViewContentAlignment.MiddleLeft, New Integer() {cxInstallmentId, cxInstallment, cxFees})
        udgdColumnAlign(gvMemberDue, DataGridViewContentAlignment.MiddleRight, New Integer() {cxAmount, cxPaid, cxBalance})
        udgdColumnNotSortable(gvMemberDue, New Integer() {cxInstallmentId, cxInstallment, cxFees, cxAmount, cxPaid, cxBalance})

        refreshGrid()
    End Sub

    ''' <summary>
    ''' The grid always starts with 15 blank rows so it looks filled; fillGrid writes into these
    ''' rows and only adds more when the data runs past them.
    ''' </summary>
    Private Sub refreshGrid()
        gvMemberDue.Rows.Clear()
        gvMemberDue.Rows.Add(15)
        gvMemberDue.CurrentCell.Selected = False
    End Sub


    ''' <summary>
    ''' Each View calls the stored procedure again, so the grid reflects current dues rather than an
    ''' earlier fetch. Amounts are shown with two decimals, and the three totals are written both to
    ''' the text boxes and to a bold row placed directly after the last data row.
    ''' </summary>
    Private Sub fillGrid()
        refreshGrid()
        Dim totAmount As Double = 0
        Dim totPaid As Double = 0
        Dim totBalance As Double = 0

        Dim da As New SqlClient.SqlDataAdapter
        Dim cmd As New SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand
        cmd.Connection = conMember
        dtMemberDue = New DataTable
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = "SP_MEMBER_DUELIST"
        cmd.Parameters.Add(New SqlClient.SqlParameter("@memberId", memberId))
        cmd.Parameters.Add(New SqlClient.SqlParameter("@FeesCategoryId", feesCategoryId))
        Dim dummy As New SqlClient.SqlDataAdapter(cmd)
        dummy.Fill(dtMemberDue)

        ' The criteria text is set from the combo even when the query then finds no data.
        strInstallmentCriteria = ":  " & cboInstallment.Text
        ' -9999 is the combo value that means no installment filter; any other value filters the
        ' fetched rows in memory with DataTable.Select.
        If cboInstallment.SelectedValue <> -9999 Then

            Dim dRow() As DataRow = dtMemberDue.Select("InstallmentId=" & cboInstallment.SelectedValue)

            If dRow.Count > 0 Then
                strInstallment = "Not All"
                ' dtInstallment is emptied first so that the row added in each pass has index
                ' irow, which the assignments below rely on.
                dtInstallment.Rows.Clear()
                For irow As Integer = 0 To dRow.Count - 1

                    If irow >= gvMemberDue.Rows.Count Then gvMemberDue.Rows.Add()
                    gvMemberDue.Rows(irow).Cells(cxInstallmentId).Value = dRow(irow)("InstallmentId")
                    gvMemberDue.Rows(irow).Cells(cxInstallment).Value = dRow(irow)("InstallmentName")
                    gvMemberDue.Rows(irow).Cells(cxFees).Value = dRow(irow)("FeesName")
                    gvMemberDue.Rows(irow).Cells(cxAmount).Value = Val(dRow(irow)("Amount")).ToString("0.00")
                    gvMemberDue.Rows(irow).Cells(cxPaid).Value = Val(dRow(irow)("Paid")).ToString("0.00")
                    gvMemberDue.Rows(irow).Cells(cxBalance).Value = Val(dRow(irow)("Balance")).ToString("0.00")

                    ' Totals add the raw column values, not the two-decimal strings shown, and are
                    ' rounded only when displayed.
                    totAmount = totAmount + dRow(irow)("Amount")
                    totPaid = totPaid + dRow(irow)("Paid")
                    totBalance = totBalance + dRow(irow)("Balance")

                    dtInstallment.Rows.Add()
                    dtInstallment.Rows(irow)("InstallmentId") = dRow(irow)("InstallmentId")
                    dtInstallment.Rows(irow)("InstallmentName") = dRow(irow)("InstallmentName")
                    dtInstallment.Rows(irow)("FeesName") = dRow(irow)("FeesName")
                    ' The formatted strings are stored into Decimal columns, so the table holds
                    ' numbers again.
                    dtInstallment.Rows(irow)("Amount") = Val(dRow(irow)("Amount")).ToString("0.00")
                    dtInstallment.Rows(irow)("Paid") = Val(dRow(irow)("Paid")).ToString("0.00")
                    dtInstallment.Rows(irow)("Balance") = Val(dRow(irow)("Balance")).ToString("0.00")
                Next

                txtAmount.Text = Val(totAmount).ToString("0.00")
                txtPaid.Text = Val(totPaid).ToString("0.00")
                txtBalance.Text = Val(totBalance).ToString("0.00")


                'Insert gradtotal in grid
                If dRow.Count >= gvMemberDue.Rows.Count Then gvMemberDue.Rows.Add()
                gvMemberDue.Rows(dRow.Count).Cells(cxAmount).Value = Val(totAmount).ToString("0.00")
                gvMemberDue.Rows(dRow.Count).Cells(cxPaid).Value = Val(totPaid).ToString("0.00")
                gvMemberDue.Rows(dRow.Count).Cells(cxBalance).Value = Val(totBalance).ToString("0.00")
                gvMemberDue.Rows(dRow.Count).Cells(cxAmount).Style.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                gvMemberDue.Rows(dRow.Count).Cells(cxPaid).Style.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                gvMemberDue.Rows(dRow.Count).Cells(cxBalance).Style.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            Else
                uMsgE("No Data for Specified Condition")
                ' Clearing strInstallment here makes Print report no data instead of printing an
                ' earlier result.
                strInstallment = ""
            End If


        Else
            If dtMemberDue.Rows.Count > 0 Then

                ' In this branch only dtMemberDue holds the data, and Print checks that table for
                ' the "All" case.
                strInstallment = "All"
                For irow As Integer = 0 To dtMemberDue.Rows.Count - 1

                    If irow >= gvMemberDue.Rows.Count Then gvMemberDue.Rows.Add()
                    gvMemberDue.Rows(irow).Cells(cxInstallmentId).Value = dtMemberDue.Rows(irow)("InstallmentId")
                    gvMemberDue.Rows(irow).Cells(cxInstallment).Value = dtMemberDue.Rows(irow)("InstallmentName")
                    gvMemberDue.Rows(irow).Cells(cxFees).Value = dtMemberDue.Rows(irow)("FeesName")
                    gvMemberDue.Rows(irow).Cells(cxAmount).Value = Val(dtMemberDue.Rows(irow)("Amount")).ToString("0.00")
                    gvMemberDue.Rows(irow).Cells(cxPaid).Value = Val(dtMemberDue.Rows(irow)("Paid")).ToString("0.00")
                    gvMemberDue.Rows(irow).Cells(cxBalance).Value = Val(dtMemberDue.Rows(irow)("Balance")).ToString("0.00")

                    totAmount = totAmount + dtMemberDue.Rows(irow)("Amount")
                    totPaid = totPaid + dtMemberDue.Rows(irow)("Paid")
                    totBalance = totBalance + dtMemberDue.Rows(irow)("Balance")
                Next

                txtAmount.Text = Val(totAmount).ToString("0.00")
                txtPaid.Text = Val(totPaid).ToString("0.00")
                txtBalance.Text = Val(totBalance).ToString("0.00")

                'Insert gradtotal in grid
                If dtMemberDue.Rows.Count >= gvMemberDue.Rows.Count Then gvMemberDue.Rows.Add()
                gvMemberDue.Rows(dtMemberDue.Rows.Count).Cells(cxAmount).Value = Val(totAmount).ToString("0.00")
                gvMemberDue.Rows(dtMemberDue.Rows.Count).Cells(cxPaid).Value = Val(totPaid).ToString("0.00")
                gvMemberDue.Rows(dtMemberDue.Rows.Count).Cells(cxBalance).Value = Val(totBalance).ToString("0.00")
                gvMemberDue.Rows(dtMemberDue.Rows.Count).Cells(cxAmount).Style.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                gvMemberDue.Rows(dtMemberDue.Rows.Count).Cells(cxPaid).Style.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                gvMemberDue.Rows(dtMemberDue.Rows.Count).Cells(cxBalance).Style.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            Else
                uMsgE("No Data for Specified Condition")
                strInstallment = ""
            End If

        End If

    End Sub

    ''' <summary>
    ''' Amount, Paid and Balance are typed Decimal; the three text columns default to String.
    ''' </summary>
    Private Sub columnAdd()
        dtInstallment.Columns.Add("InstallmentId")
        dtInstallment.Columns.Add("InstallmentName")
        dtInstallment.Columns.Add("FeesName")
        dtInstallment.Columns.Add("Amount", System.Type.GetType("System.Decimal"))
        dtInstallment.Columns.Add("Paid", System.Type.GetType("System.Decimal"))
        dtInstallment.Columns.Add("Balance", System.Type.GetType("System.Decimal"))

    End Sub

#End Region
#End Region

#Region "Validation"

    ''' <summary>
    ''' View and Print both require a member name; focus goes back to the name popup button when it
    ''' is missing.
    ''' </summary>
    Private Function isViewable() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            uMsgE("Select Name")
            btnPopupName.Focus()
            Return False
        Else
            Return True
        End If
    End Function

#End Region

#Region "## Form ##"

    Private Sub frmMemberDueList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub frmMemberDueList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Observer callback from elsewhere in the program; only an "&lt;Installment&gt;" or empty
    ''' message refills the combo, and the other arguments are ignored.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo(wMsg)
    End Sub

#End Region

    ''' <summary>
    ''' The cursor is restored on both the success and the error path.
    ''' </summary>
    Private Sub btnPopupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopupName.Click
        Try
            'Get Member name
            Me.Cursor = Cursors.WaitCursor
            editMember()
            ' A return id of -1 means nothing was selected, so the current member and data stay
            ' unchanged.
            If gSelectReturnId <> -1 Then
                loadMemberName(gSelectReturnId)
                ' memberId still holds the previous member here because it is assigned only after
                ' this check. A different member clears the grid and both tables, so that member's
                ' dues cannot be printed under the new name.
                If memberId <> gSelectReturnId Then
                    refreshGrid()
                    uTxtClear(txtAmount, txtPaid, txtBalance)
                    dtInstallment.Rows.Clear()
                    dtMemberDue.Rows.Clear()
                End If
                memberId = gSelectReturnId
                cboInstallment.Focus()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            If isViewable() Then
                fillGrid()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only when the combo itself has focus, i.e. a user change, not the programmatic
    ''' selections made in refreshForm and initCombo. strInstallment is left as it was, but clearing
    ''' both tables makes Print report no data until View is pressed again.
    ''' </summary>
    Private Sub cboInstallment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstallment.SelectedIndexChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "cboInstallment" Then
                    refreshGrid()
                    uTxtClear(txtAmount, txtPaid, txtBalance)
                    dtInstallment.Rows.Clear()
                    dtMemberDue.Rows.Clear()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Print requires a member, a successful View (strInstallment is "All" or "Not All") and rows
    ''' in the table that matches that mode; any other state shows the no-data message.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If isViewable() Then
                If strInstallment = "All" Then
                    If dtMemberDue.Rows.Count > 0 Then
                        rptMemberDuePrint.Show()
                        rptMemberDuePrint.BringToFront()
                    Else
                        uMsgE("No Data for Print")
                        btnView.Focus()
                    End If
                ElseIf strInstallment = "Not All" Then
                    If dtInstallment.Rows.Count > 0 Then
                        rptMemberDuePrint.Show()
                        rptMemberDuePrint.BringToFront()
                    Else
                        uMsgE("No Data for Print")
                        btnView.Focus()
                    End If
                Else
                    uMsgE("No Data for Print")
                    btnView.Focus()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Closes the report form together with this one so it is not left open on its own.
    ''' </summary>
    Private Sub frmMemberDueList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        rptMemberDuePrint.Close()
    End Sub

End Class
