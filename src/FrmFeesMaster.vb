' Maintains fee definitions, each backed by three rows: an Acs account, a CompanyAcs row linking
' that account to company 1, and the Fees row pointing at the CompanyAcs row. The grid lists every
' fee. Double-clicking a row, or picking one in the shared frmSelect dialog, loads it and switches
' the form to edit mode, while refreshForm returns to new mode with feesId at -1. Save validates
' the input, checks the name is unique, then writes all three tables in one transaction, inserting
' with fresh ids or updating by the stored acId, cmpAcId and feesId. Delete removes the same three
' rows in one transaction, and after either commit the form resets and MainMenu is notified with
' "<FEES>".
Imports System.Data.SqlClient
Imports System.Globalization

Public Class FrmFeesMaster
    Const cnstFormCaption As String = "Fees Master"
    ''' <summary>
    ''' Cell indexes into dgvFees. They must follow the header order passed to uDgdfillHeader in
    ''' initGrid, FeesId at 0 through CmpId at 7, because fillGrid writes by these indexes and
    ''' loadFeesDetails reads by them.
    ''' </summary>
    Const cxFeesId As Byte = 0
    Const cxSlNo As Byte = 1
    Const cxFees As Byte = 2
    Const cxFeesType As Byte = 3
    Const cxRefund As Byte = 4
    Const cxSlOrder As Byte = 5
    Const cxAcId As Byte = 6
    Const cxCmpId As Byte = 7

    ''' <summary>
    ''' True while a loaded fee is being edited, and set only from changeMode's return. It decides
    ''' whether save updates or inserts, whether delete is allowed, and whether the name check
    ''' excludes the current fee.
    ''' </summary>
    Dim editMode As Boolean
    ''' <summary>
    ''' Ids of the loaded fee and its account rows, used as WHERE keys on update and delete. feesId
    ''' is -1 in new mode, and a new-mode save overwrites all three with freshly generated ids.
    ''' </summary>
    Dim feesId As Long
    Dim acId As Long
    Dim cmpAcId As Long

    ''' <summary>
    ''' Shared by fillGrid, getFeesDetails and isNotExistFeesName, and replaced by each query, so
    ''' neither holds data beyond the call that filled it.
    ''' </summary>
    Dim cmd As New SqlCommand
    Dim dt As New DataTable

#Region "FormRelated"

    Private Sub init()
        initForm()
        refreshForm()
    End Sub
    Private Sub initForm()
        showTitleIcon(Me)
        initGrid()
    End Sub

    ''' <summary>
    ''' Puts the form back into new mode: it clears the inputs, proposes a sort order, reloads the
    ''' grid and re-applies the bold styling after the option controls are reset.
    ''' </summary>
    Private Sub refreshForm()
        feesId = -1

        editMode = changeMode(Me, cnstFormCaption, False)

        rbtGeneral.Checked = True
        chkRefund.Checked = False

        uTxtClear(txtFees, txtSlNo)
        ' Pre-fills the sort order from getNewId on the SlNo column of Fees, so a new fee can be
        ' saved without typing a value.
        txtSlNo.Text = getNewId("SlNo", "Fees", conMember, Nothing)
        fillGrid()
        boldControls()
    End Sub
    Private Sub initGrid()
        With dgvFees
            .Columns.Clear()
            uDgdfillHeader(dgvFees, "FeesId", "Sl No.", "Fees", "Fees Type", "Refund", "Sl Order", "AcId", "CmpId")
            ' Width factors follow column order. The id columns 0, 6 and 7 get 0 while the Fees
            ' name gets the largest share.
            uDgdSetColumnWidthAuto(dgvFees, 0, 0.3, 1.3, 0.5, 0.6, 0.4, 0, 0)
            udgdColumnAlign(dgvFees, DataGridViewContentAlignment.MiddleCenter, 1, 5)
            udgdColumnAlign(dgvFees, DataGridViewContentAlignment.MiddleLeft, 2, 3, 4)
            udgdColumnNotSortable(dgvFees, 0, 1, 2, 3, 4, 5, 6, 7)
            .ColumnHeadersDefaultCellStyle.Font = New Font(DefaultFont, FontStyle.Bold)
        End With
    End Sub
    Private Sub fillGrid()
        Dim da As New SqlDataAdapter
        Dim sts As String
        ' The inner joins drop any fee whose CompanyAcs or Acs row is missing. The stored codes
        ' are turned into display text, so any FeesType other than 'G' shows as Miscellaneous.
        ' loadFeesDetails later compares these texts, not the codes.
        sts = "SELECT FeesId,FeesName,SlNo,Fees.CmpAcId,Acs.AcID,CASE  FeesType WHEN  'G' THEN 'General' ELSE  'Miscellaneous' END AS FeesType,CASE Refundable WHEN 'Y' THEN 'Refundable'  " & _
            "ELSE 'Not Refundable' END AS Refundable " & _
            "FROM Fees " & _
            " INNER JOIN CompanyAcs ON Fees.CmpAcId=CompanyAcs.CmpAcID INNER JOIN Acs ON CompanyAcs.AcID=Acs.AcID  ORDER BY SlNo,FeesName "
        cmd = New SqlCommand(sts, conMember)
        da = New SqlDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)
        With dgvFees
            .Rows.Clear()
            ' Twelve blank rows are created first so the grid looks filled, and the loop adds rows
            ' only past that. For example, with 15 fees it adds rows 12, 13 and 14, and with 5
            ' fees rows 5 to 11 stay blank.
            .Rows.Add(12)
            For i = 0 To dt.Rows.Count - 1
                If i >= .Rows.Count Then
                    .Rows.Add()
                End If
                ' Sl No is the display position i+1, while Sl Order holds the stored SlNo. For
                ' example, a fee stored with SlNo 5 in the third row shows Sl No 3 and Sl Order 5.
                dgvFees.Rows(i).Cells(cxSlNo).Value = i + 1
                dgvFees.Rows(i).Cells(cxFeesId).Value = dt.Rows(i).Item("FeesId")
                dgvFees.Rows(i).Cells(cxFees).Value = dt.Rows(i).Item("FeesName").ToString()
                dgvFees.Rows(i).Cells(cxSlOrder).Value = dt.Rows(i).Item("SlNo")
                dgvFees.Rows(i).Cells(cxFeesType).Value = dt.Rows(i).Item("FeesType").ToString()
                dgvFees.Rows(i).Cells(cxRefund).Value = dt.Rows(i).Item("Refundable").ToString()
                dgvFees.Rows(i).Cells(cxAcId).Value = dt.Rows(i).Item("AcID")
                dgvFees.Rows(i).Cells(cxCmpId).Value = dt.Rows(i).Item("CmpAcId")
            Next
        End With
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Checks the name first, then the sort order. Only the first failure is reported, and focus
    ''' moves to that box.
    ''' </summary>
    Private Function isValidSave() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtFees.Text)) = True Then
            uMsgE("Enter Fees")
            isValidSave = False
            uTxtClear(txtFees)
            txtFees.Focus()
        ElseIf Trim(String.IsNullOrWhiteSpace(txtSlNo.Text)) = True Then
            uMsgE("Enter Sl Order")
            isValidSave = False
            txtSlNo.Focus()
        Else
            isValidSave = True
        End If
    End Function
    ''' <summary>
    ''' In edit mode the current feesId is excluded, so re-saving a fee under its own name is not
    ''' treated as a duplicate. With no matching row, ExecuteScalar yields Nothing, the comparison
    ''' with 1 is false, and the function returns True.
    ''' </summary>
    Private Function isNotExistFeesName() As Boolean
        Dim sqlStr As String
        If editMode Then
            sqlStr = "SELECT 1 " & _
                "FROM Fees WHERE FeesId <> " & feesId & " AND FeesName=" & strSQL(txtFees.Text)
        Else
            sqlStr = "SELECT 1 " & _
            "FROM Fees WHERE FeesName=" & strSQL(txtFees.Text)
        End If
        cmd = New SqlCommand(sqlStr, conMember)
        If cmd.ExecuteScalar = 1 Then
            isNotExistFeesName = False
            uMsgExists(txtFees.Text)
            txtFees.Focus()
        Else
            isNotExistFeesName = True
        End If

    End Function
    ''' <summary>
    ''' Writes Acs, then CompanyAcs, then Fees, because each later row carries the id of the earlier
    ''' one: CompanyAcs gets AcID and Fees gets CmpAcId. Every statement runs on the caller's
    ''' transaction, so a failure in any table lets btnSave_Click roll back all three.
    ''' </summary>
    Private Sub save(sqlTran As SqlTransaction)
        Dim param As New Hashtable
        Dim rowsAffected As Double
        Dim openingBalance As Double = 0

        ' The update branch relies on acId, cmpAcId and feesId having been set by loadFeesDetails
        ' or getFeesDetails. It rewrites the account name with the fee name and resets AcGroupID
        ' 4, CmpID 1 and opening balance 0.
        If editMode Then
            param = New Hashtable
            param.Add("Name", strSQL(txtFees.Text))
            param.Add("AcGroupID", 4L)
            rowsAffected = saveRecords("Acs", param, "AcID=" & acId, conMember, sqlTran)

            param = New Hashtable
            param.Add("CmpID", 1L)
            param.Add("AcID", acId)
            param.Add("OpeningBalance", openingBalance)
            rowsAffected = saveRecords("CompanyAcs", param, "CmpAcID=" & cmpAcId, conMember, sqlTran)

            param = New Hashtable
            param.Add("FeesName", strSQL(txtFees.Text))
            ' Stored as the single codes 'G' or 'M', and Refundable as 'Y' or 'N', which fillGrid
            ' and getFeesDetails translate back.
            param.Add("FeesType", IIf(rbtGeneral.Checked = True, strSQL("G"), strSQL("M")))
            param.Add("SlNo", slOrderValue())
            param.Add("Refundable", IIf(chkRefund.Checked = True, strSQL("Y"), strSQL("N")))
            param.Add("CmpAcId", cmpAcId)

            rowsAffected = saveRecords("Fees", param, "FeesId=" & feesId, conMember, sqlTran)
        Else
            param = New Hashtable

            ' New ids are drawn inside the same transaction, and the module fields are assigned so
            ' the next two inserts can reference them.
            acId = getNewUnreservedId("AcID", "Acs", conMember, sqlTran)
            param.Add("AcID", acId)
            param.Add("Name", strSQL(txtFees.Text))
            param.Add("AcGroupID", 4L)
            rowsAffected = saveRecords("Acs", param, "", conMember, sqlTran)

            param = New Hashtable
            cmpAcId = getNewUnreservedId("CmpAcID", "CompanyAcs", conMember, sqlTran)
            param.Add("CmpAcID", cmpAcId)
            param.Add("CmpID", 1L)
            param.Add("AcID", acId)
            param.Add("OpeningBalance", openingBalance)
            rowsAffected = saveRecords("CompanyAcs", param, "", conMember, sqlTran)

            param = New Hashtable
            feesId = getNewUnreservedId("FeesId", "Fees", conMember, sqlTran)
            param.Add("FeesId", feesId)
            param.Add("FeesName", strSQL(txtFees.Text))
            param.Add("FeesType", IIf(rbtGeneral.Checked = True, strSQL("G"), strSQL("M")))
            param.Add("SlNo", slOrderValue())
            param.Add("Refundable", IIf(chkRefund.Checked = True, strSQL("Y"), strSQL("N")))
            param.Add("CmpAcId", cmpAcId)
            rowsAffected = saveRecords("Fees", param, "", conMember, sqlTran)
        End If
    End Sub
    ''' <summary>
    ''' Parses the typed sort order with the user's culture, then formats it invariantly so the
    ''' value has a '.' decimal separator. For example, "2,5" in a comma-decimal culture becomes 2.5
    ''' and is written as "2.5".
    ''' </summary>
    Private Function slOrderValue() As String
        Return Decimal.Parse(txtSlNo.Text, NumberStyles.Number, CultureInfo.CurrentCulture).ToString(CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Configures and shows the shared frmSelect dialog modally. btnEdit_Click then reads the
    ''' chosen id from gSelectReturnId, where -1 means nothing was picked. The four caption names
    ''' line up with the SlNo, FeesName, type and refund expressions given to LoadSelectDet.
    ''' </summary>
    Private Sub selectFees()
        With frmSelect
            .LoadSelectDet("FeesId", "SlNo", "FeesName", "CASE  FeesType WHEN  'G' THEN 'General' ELSE 'Miscellaneous' END ", " CASE Refundable WHEN 'Y' THEN 'Refundable' ELSE 'Not Refundable' END ", "''", "''", "''", "''", "''", "''")
            .currTable = " Fees "
            .currOrderBy = " SlNo,FeesName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 55
            .currTop = Me.Location.Y + 180
            .currConn = conMember
            If gIsProgrammer Then
                .currWhere = "1=1 "
            Else
                ' Outside programmer mode the list shows only fees with FeesId above 100.
                .currWhere = "FeesId > " & 100L
            End If
            .currFormHW(dgvFees.Height, dgvFees.Width)
            .currCapName1 = "Sl Order"
            .currCapName2 = "Fees"
            .currCapName3 = "Fees Type"
            .currCapName4 = "Refund"
            ' Widths for the four shown columns. The trailing zeros cover the unused slots filled
            ' with '' in LoadSelectDet.
            .currColWidth(1, 2, 1, 1, 0, 0, 0, 0, 0, 0)
            .currCols = 4
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Loads the fee from the grid row without a database query. A blank filler row has an empty Sl
    ''' No cell, which compares equal to 0, so double-clicking it leaves the form unchanged apart
    ''' from the restyling.
    ''' </summary>
    Private Sub loadFeesDetails()
        If dgvFees.CurrentRow.Cells(cxSlNo).Value <> 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)

            feesId = dgvFees.CurrentRow.Cells(cxFeesId).Value
            txtFees.Text = dgvFees.CurrentRow.Cells(cxFees).Value
            txtSlNo.Text = dgvFees.CurrentRow.Cells(cxSlOrder).Value
            ' Compared against the display texts built by fillGrid's CASE expressions, so changing
            ' those texts would break this mapping.
            rbtGeneral.Checked = IIf(dgvFees.CurrentRow.Cells(cxFeesType).Value = "General", True, False)
            rbtMiscellaneous.Checked = IIf(dgvFees.CurrentRow.Cells(cxFeesType).Value = "Miscellaneous", True, False)
            chkRefund.Checked = IIf(dgvFees.CurrentRow.Cells(cxRefund).Value = "Refundable", True, False)
            acId = dgvFees.CurrentRow.Cells(cxAcId).Value
            cmpAcId = dgvFees.CurrentRow.Cells(cxCmpId).Value

        End If
        boldControls()
    End Sub
    ''' <summary>
    ''' Resets the form first, then reads the raw codes for one fee. If no row matches, the form
    ''' stays in the new mode set by refreshForm. feesId is taken from gSelectReturnId, which is the
    ''' value btnEdit_Click passes in as currentId.
    ''' </summary>
    Private Sub getFeesDetails(currentId As Long)
        refreshForm()
        Dim da As New SqlDataAdapter
        Dim sts As String

        sts = "SELECT FeesId,FeesName,SlNo,F.CmpAcId,FeesType,Refundable,A.AcID FROM Fees F " & _
             " INNER JOIN CompanyAcs C ON F.CmpAcId=C.CmpAcID INNER JOIN Acs A ON C.AcID=A.AcID " & _
             "WHERE FeesId=" & currentId

        cmd = New SqlCommand(sts, conMember)
        da = New SqlDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)
            txtFees.Text = dt.Rows(0).Item("FeesName").ToString()
            txtSlNo.Text = dt.Rows(0).Item("SlNo")
            cmpAcId = dt.Rows(0).Item("CmpAcId")
            acId = dt.Rows(0).Item("AcID")

            ' The database holds the codes 'G'/'M' and 'Y'/'N' here, unlike the grid, which holds
            ' their display text.
            rbtGeneral.Checked = IIf(dt.Rows(0).Item("FeesType") = "G", True, False)
            rbtMiscellaneous.Checked = IIf(dt.Rows(0).Item("FeesType") = "M", True, False)
            chkRefund.Checked = IIf(dt.Rows(0).Item("Refundable") = "Y", True, False)
            feesId = gSelectReturnId
        End If
        boldControls()

    End Sub
#End Region

#Region "DeleteRelated"
    ''' <summary>
    ''' Deleting needs a loaded fee, because in new mode feesId is -1 and the account ids are not
    ''' set for this fee.
    ''' </summary>
    Private Function isValidDelete() As Boolean
        If editMode = False Then
            uMsgD("in 'New' Mode")
            isValidDelete = False
            txtFees.Focus()
        Else
            isValidDelete = True
        End If
    End Function
    ''' <summary>
    ''' Removes the rows in the reverse of save's order, Fees first, so no row is deleted while a
    ''' row still referencing it remains. All three deletes share the transaction.
    ''' </summary>
    Private Sub deleteFeesDetails(sqlTran As SqlTransaction)
        Dim rowsAffected As Long
        rowsAffected = deleteRecords("Fees", "FeesId=" & feesId, conMember, sqlTran)
        rowsAffected = deleteRecords("CompanyAcs", "CmpAcID=" & cmpAcId, conMember, sqlTran)
        rowsAffected = deleteRecords("Acs", "AcID=" & acId, conMember, sqlTran)

    End Sub
#End Region

#Region "Control"
    ''' <summary>
    ''' Bolds the selected fee type and the refund box when checked. This is called after code sets
    ''' these controls, because the CheckedChanged handlers restyle only when the control itself is
    ''' active.
    ''' </summary>
    Private Sub boldControls()
        'General-Miscellaneous
        If rbtGeneral.Checked = True Then
            rbtGeneral.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rbtMiscellaneous.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        Else
            rbtGeneral.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rbtMiscellaneous.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
        End If
        'Refund
        If chkRefund.Checked = True Then
            chkRefund.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
        Else
            chkRefund.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        End If
    End Sub
#End Region

#Region "KeyviewerProcedure"
    ''' <summary>
    ''' Runs init once, which builds the grid columns before refreshForm fills them.
    ''' </summary>
    Private Sub FrmFeesMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            init()
            txtFees.Select()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSlNo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSlNo.KeyPress
        Try
            decimalTextBox(sender, True, e, 2, False)
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub FrmFeesMaster_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

    ''' <summary>
    ''' Validation and the duplicate check run before a transaction starts. transBegun guards the
    ''' rollback, so a failure before BeginTransaction never touches sqlTran. After the commit the
    ''' form returns to new mode and other screens are notified.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sqlTran As SqlTransaction
        Dim transBegun As Boolean
        Try
            If isValidSave() = True Then
                If isNotExistFeesName() = True Then
                    sqlTran = conMember.BeginTransaction()
                    transBegun = True
                    Cursor = Cursors.WaitCursor
                    save(sqlTran)
                    sqlTran.Commit()
                    refreshForm()
                    txtFees.Focus()
                    MainMenu.notify("<FEES>", "", "", "")
                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            If transBegun = True Then
                sqlTran.Rollback()
            End If
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Opens the picker and loads the fee only when an id came back. On cancel the form keeps its
    ''' current state.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Try
            selectFees()
            If gSelectReturnId <> -1 Then
                getFeesDetails(gSelectReturnId)
            End If
            txtFees.Focus()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try
            Cursor = Cursors.WaitCursor
            refreshForm()
            txtFees.Select()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub


    ''' <summary>
    ''' Any cell double-click loads the current row, which is the row containing the clicked cell.
    ''' </summary>
    Private Sub dgvFees_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFees.CellDoubleClick
        Try
            loadFeesDetails()
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Asks for confirmation with the fee name before opening the transaction. As in save, a
    ''' failure after BeginTransaction rolls back all three deletes.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim sqlTran As SqlTransaction
        Dim transBegun As Boolean

        Try
            If isValidDelete() = True Then
                If uMsgBoxDelete(cnstFormCaption, txtFees.Text) = True Then
                    sqlTran = conMember.BeginTransaction()
                    transBegun = True
                    deleteFeesDetails(sqlTran)
                    sqlTran.Commit()
                    refreshForm()
                    txtFees.Focus()
                    MainMenu.notify("<FEES>", "", "", "")
                End If
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            If transBegun = True Then
                sqlTran.Rollback()
            End If
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Fees")
        End Try
    End Sub

    ''' <summary>
    ''' Restyles only when this radio is the active control, which is the case when the user picks
    ''' it. Programmatic changes from refreshForm or loading are restyled by boldControls.
    ''' </summary>
    Private Sub rbtGeneral_CheckedChanged(sender As Object, e As EventArgs) Handles rbtGeneral.CheckedChanged
        Try
            If IsNothing(ActiveControl) = False Then
                If ActiveControl.Name = "rbtGeneral" Then
                    If rbtGeneral.Checked = True Then
                        rbtGeneral.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                        rbtMiscellaneous.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    Else
                        rbtGeneral.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                        rbtMiscellaneous.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                    End If
                End If
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Fires for the same selection change as the General handler. Only the handler whose control
    ''' is active does the restyling, so fonts are set once per user click.
    ''' </summary>
    Private Sub rbtMiscellaneous_CheckedChanged(sender As Object, e As EventArgs) Handles rbtMiscellaneous.CheckedChanged
        Try
            If IsNothing(ActiveControl) = False Then
                If ActiveControl.Name = "rbtMiscellaneous" Then
                    If rbtGeneral.Checked = True Then
                        rbtGeneral.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                        rbtMiscellaneous.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    Else
                        rbtGeneral.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                        rbtMiscellaneous.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                    End If
                End If
            End If

        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to user toggling, like the radio handlers. Any font error here is swallowed
    ''' without a message.
    ''' </summary>
    Private Sub chkRefund_CheckedChanged(sender As Object, e As EventArgs) Handles chkRefund.CheckedChanged
        If IsNothing(ActiveControl) = False Then

            If ActiveControl.Name = "chkRefund" Then


                Try
                    If chkRefund.Checked = True Then
                        chkRefund.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
                    Else
                        chkRefund.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
                    End If
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
#End Region


End Class
