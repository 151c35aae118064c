''' <summary>
''' Lets a user record, edit and delete an opening amount for a member against a refundable fee,
''' kept as rows in MemberOpeningAmount. The fields memberId, openingId and editMode carry the
''' current selection between handlers. Picking a member through the shared selection form sets
''' memberId. Picking an existing record loads it and switches to edit mode, and refreshForm returns
''' to new mode with openingId at -1. Saving runs the field checks, then the duplicate check for the
''' member and fee pair, then writes. Deleting is allowed only in edit mode when no collection or
''' refund exists for that pair.
''' </summary>
Public Class frmSetOpeningAmount
    Const cnstFormCaption As String = "Set Opening Amount"
    Private editMode As Boolean
    Private openingId As Long
    Private memberId As Long
    ''' <summary>
    ''' Shared by isNotExistOpeningAmount and getOpeningAmountDetails; loadMember and save declare
    ''' locals of the same names that hide these two fields.
    ''' </summary>
    Private cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand()
    Private dt As DataTable = New DataTable()
    Private Sub init()
        initForm()
        refreshForm()
    End Sub
    Private Sub initForm()
        mdlForm.showTitleIcon(Me)
    End Sub
    Private Sub refreshForm()
        ' -1 marks that no stored record is loaded, so save() must ask for a new id.
        openingId = -1
        editMode = mdlForm.changeMode(Me, cnstFormCaption, False)
        mdlTextbox.uTxtClear(txtName, txtMembershipNo, txtFeesCategory, txtOpeningAmt, txtClosingAmt)
        initCombo()
        ddlFees.Enabled = True
    End Sub
    Private Sub initCombo()
        ' Only fees with Refundable='Y' are offered, ordered by SlNo, so opening amounts can be
        ' set only for refundable fees.
        mdlCombo.ucboFillBySort("FeesId", "FeesName", "Fees WHERE Fees.Refundable='Y'", ddlFees, mdlConnection.conMember, False, False, 2, "SlNo")
    End Sub
    Private Sub editMember()
        ' Opens the shared selection dialog over the Member table with three visible columns. The
        ' caller reads gSelectReturnId afterwards and treats -1 as no choice.
        With My.Forms.frmSelect
            .LoadSelectDet("MemberId",
                           "MembershipNo",
                           "MemberName",
                           "PermanentAdress",
                           "''",
                           "''",
                           "''",
                           "''",
                           "''",
                           "''",
                           "''")
            .currTable = "Member"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 20
            .currTop = Me.Location.Y + 154
            .currConn = mdlConnection.conMember
            .currWhere = "1=1"
            .currFormHW(245, 600)
            .currCapName1 = "Membership No."
            .currCapName2 = "Member"
            .currCapName3 = "Permanent Address"
            .currColWidth(1.5, 3, 3, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 3
            ' Show the Select Form
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Fills the name, membership number and fee category boxes for one member. Members without a
    ''' matching FeesCategoryMaster row drop out of the inner join, and then the boxes are left
    ''' unchanged.
    ''' </summary>
    Private Sub loadMember(ByVal membId As Long)
        Dim strSQL As String
        Dim cmd As New SqlClient.SqlCommand
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter
        strSQL = "SELECT MemberId,MembershipNo,MemberName,Member.FeesCategoryId,FeesCategory " &
                 "FROM Member  " &
                 "INNER JOIN FeesCategoryMaster ON Member.FeesCategoryId=FeesCategoryMaster.FeesCategoryId " &
                 "WHERE MemberId=" & membId
        cmd = New SqlClient.SqlCommand(strSQL, mdlConnection.conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            txtName.Text = dt.Rows(0)("MemberName")
            txtMembershipNo.Text = dt.Rows(0)("MembershipNo").ToString
            txtFeesCategory.Text = dt.Rows(0)("FeesCategory").ToString
        End If
    End Sub
    ''' <summary>
    ''' Checks the member, the fee and the opening amount in that order. It stops at the first blank
    ''' one, shows a message and moves focus there, so only one problem is reported per click.
    ''' </summary>
    Private Function isValidSave() As Boolean
        If Trim(String.IsNullOrWhiteSpace(txtName.Text)) Then
            mdlMsgBox.uMsgE("Enter Member")
            isValidSave = False
            mdlTextbox.uTxtClear(txtName)
            txtName.Focus()
            Exit Function
        End If
        If Trim(String.IsNullOrWhiteSpace(ddlFees.Text)) Then
            mdlMsgBox.uMsgE("Select Fees")
            isValidSave = False
            ddlFees.Focus()
            Exit Function
        End If
        If Trim(String.IsNullOrWhiteSpace(txtOpeningAmt.Text)) Then
            mdlMsgBox.uMsgE("Enter Opening Amount")
            isValidSave = False
            txtOpeningAmt.Focus()
            Exit Function
        End If
        isValidSave = True
    End Function
    Private Function isNotExistOpeningAmount() As Boolean
        Dim strSQL As String
        ' In edit mode the record being edited is excluded. Otherwise re-saving its own member and
        ' fee pair would count as a duplicate.
        If editMode Then
            strSQL = "SELECT 1 FROM MemberOpeningAmount WHERE OpeningId <> " & openingId & " AND MemberId=" & memberId & " AND FeesId=" & mdlGeneral.strSQL(ddlFees.SelectedValue)
        Else
            strSQL = "SELECT 1 FROM MemberOpeningAmount WHERE MemberId=" & memberId & " AND FeesId=" & mdlGeneral.strSQL(ddlFees.SelectedValue)
        End If
        cmd = New SqlClient.SqlCommand(strSQL, mdlConnection.conMember)
        ' ExecuteScalar returns 1 when a matching row exists and Nothing when none does, and
        ' Nothing never equals 1. So only an existing pair blocks the save.
        If cmd.ExecuteScalar = 1 Then
            isNotExistOpeningAmount = False
            mdlMsgBox.uMsgExists(ddlFees.Text)
            txtName.Focus()
            Exit Function
        End If
        isNotExistOpeningAmount = True
    End Function
    ''' <summary>
    ''' Writes the row through mdlDatabase.saveRecords. An empty condition inserts and an OpeningId
    ''' condition updates. A new record starts with its closing amount equal to its opening amount.
    ''' </summary>
    Private Sub save()
        Dim strSQL As String
        Dim OpAmount, CloseAmt As Double
        Dim cmd As New SqlClient.SqlCommand
        Dim dt As New DataTable
        Dim da As New SqlClient.SqlDataAdapter
        Dim htDetails As New Hashtable
        htDetails.Add("MemberId", memberId)
        htDetails.Add("FeesId", ddlFees.SelectedValue)
        htDetails.Add("OpAmount", mdlGeneral.strCSV(txtOpeningAmt.Text))
        If Not editMode Then
            ' we already have called refreshForm() before doing all this, so the variable openingId is already set to -1
            openingId = mdlDatabase.getNewUnreservedId("OpeningId", "MemberOpeningAmount", mdlConnection.conMember, Nothing)
            htDetails.Add("OpeningId", openingId)
            htDetails.Add("ClAmount", mdlGeneral.strCSV(txtOpeningAmt.Text))
            mdlDatabase.saveRecords("MemberOpeningAmount", htDetails, "", mdlConnection.conMember, Nothing)
        Else
            ' Reads the opening amount as stored before this edit, so the change can be applied to
            ' the closing amount. If the row is gone, OpAmount stays 0.
            strSQL = "SELECT OpAmount FROM MemberOpeningAmount WHERE OpeningId=" & openingId
            cmd = New SqlClient.SqlCommand(strSQL, mdlConnection.conMember)
            da = New SqlClient.SqlDataAdapter(cmd)
            da.Fill(dt)
            If dt.Rows.Count > 0 Then
                OpAmount = dt.Rows(0)("OpAmount")
            End If
            ' The closing amount moves by the change in opening amount. With a stored opening of
            ' 500, a closing of 300 and a new opening of 600, the closing becomes 300 + (600 -
            ' 500) = 400. A new opening of 100 would give -100.
            CloseAmt = txtClosingAmt.Text + (txtOpeningAmt.Text - OpAmount)
            If CloseAmt >= 0 Then
                htDetails.Add("ClAmount", CloseAmt)
                mdlDatabase.saveRecords("MemberOpeningAmount", htDetails, "OpeningId=" & openingId, mdlConnection.conMember, Nothing)
            Else
                ' A negative result saves nothing. The error goes to btnSave_Click's handler,
                ' which skips refreshForm, so the user's input stays on screen.
                Err.Raise(-9999, , "Not Enough Amount")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the selection dialog over existing opening amounts, joined to Member and Fees so names
    ''' are shown instead of ids.
    ''' </summary>
    Private Sub selectOpeningAmountSettings()
        With My.Forms.frmSelect
            .LoadSelectDet("OpeningId",
                           "Member.MemberName",
                           "Fees.FeesName",
                           "OpAmount",
                           "''",
                           "''",
                           "''",
                           "''",
                           "''",
                           "''",
                           "''")
            .currTable = " MemberOpeningAmount INNER JOIN Member ON Member.MemberId = MemberOpeningAmount.MemberId " &
                         "INNER JOIN Fees ON Fees.FeesId = MemberOpeningAmount.FeesId "
            .currOrderBy = "Member.MemberName"
            .IsExtendedSearch = False
            .currLeft = Me.Location.X + 15
            .currTop = Me.Location.Y + 180
            .currConn = mdlConnection.conMember
            ' Users with gIsProgrammer set see every record. All other users see only records
            ' whose OpeningId is greater than 100.
            If mdlStart.gIsProgrammer Then
                .currWhere = "1=1 "
            Else
                .currWhere = "OpeningId > " & 100L
            End If
            .currFormHW(300, 600)
            .currCapName1 = "Member Name"
            .currCapName2 = "Fees"
            .currCapName3 = "Opening Amount"
            .currColWidth(2.0, 1.5, 1.6, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 3
            ' Show the Select Form
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Clears the form first, so a missing id leaves the form in new mode with nothing loaded. Only
    ''' a found row switches to edit mode and sets openingId, memberId and both amounts.
    ''' </summary>
    Private Sub getOpeningAmountDetails(ByVal currentId As Long)
        refreshForm()
        Dim da As New SqlClient.SqlDataAdapter
        Dim strSQL As String
        strSQL = "SELECT MemberId,FeesId,OpAmount,ClAmount " &
                 "FROM MemberOpeningAmount  " &
                 "WHERE OpeningId =" & currentId
        cmd = New SqlClient.SqlCommand(strSQL, mdlConnection.conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        dt = New DataTable
        da.Fill(dt)
        If dt.Rows.Count > 0 Then
            editMode = mdlForm.changeMode(Me, cnstFormCaption, True)
            memberId = dt.Rows(0)("MemberId")
            loadMember(memberId)
            ddlFees.SelectedValue = dt.Rows(0)("FeesId")
            ' The fee is locked while editing, so the stored pair's fee is not changed by the
            ' update.
            ddlFees.Enabled = False
            txtOpeningAmt.Text = dt.Rows(0)("OpAmount").ToString
            txtClosingAmt.Text = dt.Rows(0)("ClAmount").ToString
            openingId = currentId

        End If
    End Sub
    ''' <summary>
    ''' Deleting needs a loaded record, and no collection or refund may be posted for its member and
    ''' fee.
    ''' </summary>
    Private Function isValidDelete() As Boolean
        ' This function makes neccessary checking before actually deleting from the tables
        If Not editMode Then
            mdlMsgBox.uMsgD("in 'New' Mode")
            isValidDelete = False
            btnPopMember.Focus()
            Exit Function
        End If
        If Not ExistsCollectionRefund() Then
            mdlMsgBox.uMsgE("Deletion is not possible")
            isValidDelete = False
            btnPopMember.Focus()
            Exit Function
        End If

        isValidDelete = True
    End Function
    ''' <summary>
    ''' Returns True only when neither the collection sum nor the refund sum has a value. SUM over
    ''' no matching rows gives one row holding NULL, so a non-NULL sum means at least one posted
    ''' line. The refund query runs only when the collection sum is NULL.
    ''' </summary>
    Private Function ExistsCollectionRefund() As Boolean
        Dim dtCollection As DataTable = New DataTable
        Dim dtRefund As DataTable = New DataTable
        Dim isValid As Boolean = True
        dtCollection = mdlDatabase.getDataTable("SELECT sum(FeesCollectionDet.Amount) as Amount FROM FeesCollectionDet " &
                                                "INNER JOIN  FeesCollection ON FeesCollectionDet.BillNoId=FeesCollection.BillNoId " &
                                                " WHERE FeesCollection.MemberId = " & memberId & " AND FeesCollectionDet.FeesId= " & ddlFees.SelectedValue, conMember, Nothing)
        If dtCollection.Rows.Count > 0 Then
            If Not IsDBNull(dtCollection.Rows(0)("Amount")) Then '  FeesCollection exists for this item
                isValid = False
            Else
                dtRefund = mdlDatabase.getDataTable(" SELECT sum(FeesRefundDet.Amount) as Amount FROM FeesRefundDet " &
                                                    "INNER JOIN FeesRefund  ON FeesRefundDet.RefundId=FeesRefund.RefundId " &
                                                    " WHERE FeesRefund.MemberId = " & memberId & " AND FeesRefundDet.FeesId= " & ddlFees.SelectedValue, conMember, Nothing)
                If dtRefund.Rows.Count > 0 Then
                    If Not IsDBNull(dtRefund.Rows(0)("Amount")) Then ' FeesRefund exists for this item
                        isValid = False
                    End If
                End If
            End If
        End If
        Return isValid
    End Function
    ''' <summary>
    ''' Removes only the loaded record, found by openingId.
    ''' </summary>
    Private Sub delete()
        mdlDatabase.deleteRecords("MemberOpeningAmount", "OpeningId=" & openingId, conMember, Nothing)
    End Sub
    Private Sub frmSetOpeningAmount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            Cursor = Cursors.WaitCursor
            init()
            Cursor = Cursors.Default

        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnPopMember_Click(sender As Object, e As EventArgs) Handles btnPopMember.Click
        Try

            Cursor = Cursors.WaitCursor
            editMember()
            ' -1 from the selection dialog means nothing was picked, so the form stays as it was.
            If gSelectReturnId = -1 Then
            Else
                loadMember(gSelectReturnId)
                ' memberId is set here and later used by the duplicate check, save and delete
                ' checks.
                memberId = gSelectReturnId
                txtName.ReadOnly = True
                txtMembershipNo.ReadOnly = True
                ' The member boxes become read-only once a member is chosen, so their values come
                ' only from the picker.
                txtFeesCategory.ReadOnly = True
                ddlFees.Focus()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try

            ' AndAlso skips the database duplicate check until every required field is filled.
            If isValidSave() AndAlso isNotExistOpeningAmount() Then
                Cursor = Cursors.WaitCursor
                save()
                ' After a good save the form returns to new mode, ready for the next entry.
                refreshForm()
                btnPopMember.Focus()
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Try

            selectOpeningAmountSettings()
            If gSelectReturnId = -1 Then
            Else
                ' Loads the chosen record and switches the form to edit mode.
                getOpeningAmountDetails(gSelectReturnId)
            End If
            btnPopMember.Focus()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            If isValidDelete() Then
                ' DefaultButton2 makes No the default, so pressing Enter does not delete.
                If MsgBox("Are you sure you want to delete?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Confirm Set Opening Amount Delete") = MsgBoxResult.Yes Then
                    delete()
                Else : Exit Sub
                End If
                refreshForm()
                btnPopMember.Focus()
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstFormCaption)
        End Try

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try

            Cursor = Cursors.WaitCursor
            refreshForm()
            btnPopMember.Focus()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub ddlFees_KeyDown(sender As Object, e As KeyEventArgs) Handles ddlFees.KeyDown
        ' KeyValue 13 is Enter, which moves on to the next input in the order fee, amount, save.
        If e.KeyValue = 13 Then
            txtOpeningAmt.Focus()
        End If
    End Sub
    Private Sub txtOpeningAmt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOpeningAmt.KeyDown
        If e.KeyValue = 13 Then
            btnSave.Focus()
        End If
    End Sub
    Private Sub txtOpeningAmt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOpeningAmt.KeyPress
        Try

            ' Each keystroke in the amount box goes through mdlTextbox.decimalTextBox before it
            ' reaches the box. Any exception is shown through errorTrap, as in the other handlers.
            mdlTextbox.decimalTextBox(sender, False, e, 2, False)
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub
End Class
