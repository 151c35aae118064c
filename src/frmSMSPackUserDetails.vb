''' <summary>
''' Lists SMS pack user accounts from SMSPackUserDetails joined with SMSProvideMaster in a grid, and
''' lets the user add, edit or delete one through the entry fields. Load runs init, which sets up
''' the provider combo and grid columns and then calls refreshForm to clear the fields and fill the
''' grid. Double-clicking a grid row copies its values into the fields and switches to edit mode.
''' Save runs isSavable, takes a new id for a new account, writes through saveSMSPack and then
''' refreshes. The fields editMode, userPackId and order carry state between these steps, and at
''' most one account is left active by a save, because checking Active first marks every active row
''' inactive.
''' </summary>
Public Class frmSMSPackUserDetails
    'SMS pack user entry form. Users can create SMS pack users

    Private Const cnstformCaption As String = "SMS Pack User Details"

    ''' <summary>
    ''' Column indexes into dgvSmsPack. fillGrid writes each query column into the cell at its index
    ''' and the double-click handler reads them back, so these must stay in the same order as the
    ''' twelve headers in initGrid (indexes 0 to 11).
    ''' </summary>
    Private Const cxSMSProviderId As Byte = 0, cxUserPackId As Byte = 1, cxSMSProviderShort As Byte = 2, cxUserName As Byte = 3, _
                  cxPassword As Byte = 4, cxSenderID As Byte = 5, cxActive As Byte = 6, cxMsgLen As Byte = 7 _
                  , cxMsgLenLimit As Byte = 8, cxSingleSms As Byte = 9, cxSMSsegment As Byte = 10, cxIncludeCode As Byte = 11

    ''' <summary>
    ''' True while an account loaded from the grid is being edited; it is always set from
    ''' changeMode's return. It decides whether isExisting excludes the current id, whether
    ''' saveRecords gets an id condition, and whether deletion is allowed.
    ''' </summary>
    Private editMode As Boolean
    ''' <summary>
    ''' Id of the account loaded into the fields, or -1 when none is loaded. refreshForm resets it,
    ''' the grid double-click sets it, and for a new account btnSave_Click assigns it just before
    ''' saving.
    ''' </summary>
    Private userPackId As Long
    ''' <summary>
    ''' Provider id read from the combo's SelectedValue at save time; only saveSMSPack writes and
    ''' uses it.
    ''' </summary>
    Private smsProviderId As Integer = 0
    ''' <summary>
    ''' One-shot flag: btnSave_Click sets it to 1 so that the following fillGrid lists accounts by
    ''' UserPackId descending. fillGrid sets it back to 0 once it has built that query, so later
    ''' refreshes return to user-name order.
    ''' </summary>
    Private order As Integer
    ''' <summary>
    ''' Amount subtracted from Message Max.Length to prefill the limit box in
    ''' txtMsgMaxLen_TextChanged; for example 160 gives 150.
    ''' </summary>
    Private smsLess As Integer = 10

    ''' <summary>
    ''' Runs from Load; the combo and grid columns must exist before refreshForm clears the combo
    ''' selection and fills the grid.
    ''' </summary>
    Private Sub init()
        '-----------------------------------------------------------------------------------
        'Function          :init
        'Description       :Initializes form
        '-----------------------------------------------------------------------------------
        initform()
        refreshForm()
    End Sub

    ''' <summary>
    ''' Sets up the parts that stay fixed between refreshes: the title icon, the provider list and
    ''' the grid columns.
    ''' </summary>
    Private Sub initform()
        '-----------------------------------------------------------------------------------
        'Function          :initform
        'Description       :Initializes form
        '-----------------------------------------------------------------------------------
        showTitleIcon(Me)
        initCombo()
        initGrid()
    End Sub

    ''' <summary>
    ''' Puts the form back into new-entry state after load, save, delete or Refresh. It resets the
    ''' id, inputs and check boxes, leaves edit mode and reloads the grid.
    ''' </summary>
    Private Sub refreshForm()
        '-----------------------------------------------------------------------------------
        'Function          :refreshForm
        'Description       :Initializes/referesh form objects
        '-----------------------------------------------------------------------------------

        userPackId = -1 'Reset identifiers
         
        ' The double-click handler disables the sender id box for an existing account, so it is
        ' turned back on here for a new entry.
        txtSenderId.Enabled = True
        uTxtClear(txtUserName, txtPassword, txtSenderId, txtMsgMaxLen, txtMsgMaxLenLimit, txtSingleSMSMaxlen, txtSMSSegmentMaxLen)
        ' Passing False switches the form to new-entry mode, and the return value keeps editMode
        ' in step with the caption.
        editMode = changeMode(Me, cnstformCaption, False)

        chkActive.Checked = False
        chkIncludeCode.Checked = False
        ucboClearIndex(cmbSmsProvider)

        ' fillGrid reads the order flag, so a refresh right after a save shows the accounts by
        ' descending id.
        fillGrid()

        txtPassword.Enabled = True
        txtConfirm.Enabled = True
        cmbSmsProvider.Focus()
        ' txtConfirm is not in the uTxtClear list above, so it is cleared on its own here.
        txtConfirm.Clear()
    End Sub

    ''' <summary>
    ''' The combo takes SMSProviderId as its value and shows SMSProviderShort. saveSMSPack reads
    ''' SelectedValue, while the double-click handler selects an item by its shown text.
    ''' </summary>
    Private Sub initCombo()
        '-----------------------------------------------------------------------------------
        'Function          :initCombo
        'Description       :Initializes combobox
        '-----------------------------------------------------------------------------------
        ucboFillBySort("SMSProviderId", "SMSProviderShort", "SMSProvideMaster", cmbSmsProvider, conMember, False, False, cxSMSProviderShort, "")
    End Sub

    ''' <summary>
    ''' Rebuilds the columns from nothing. The header, width, alignment and sortable lists are
    ''' positional and must match the cx constants.
    ''' </summary>
    Private Sub initGrid()
        '-----------------------------------------------------------------------------------
        'Function          :initGrid
        'Description       :initialize grid
        '-----------------------------------------------------------------------------------

        dgvSmsPack.Columns.Clear()

        ' Headers are given in cx index order. Indexes 0, 1 and 4 hold the provider id, user pack
        ' id and password that fillGrid writes.
        uDgdfillHeader(dgvSmsPack, {"aa", "bb", "SMS Provider", "User Name", _
                                    "cc", "Sender", "Status", "Message Max.Length" _
                                    , "Message Max.Length Limit", "Single SMS Max.Length", _
                                    "SMS Segment Max.Length", "Include Country Code"})

        ' Widths follow the same index order, with 0 passed for indexes 0, 1, 4 and 11.
        uDgdSetColumnWidthAuto(dgvSmsPack, {0, 0, 0.6, 0.7, 0, 0.7, 0.4, 0.6, 0.7 _
                                            , 0.6, 0.7, 0})

        udgdColumnAlign(dgvSmsPack, DataGridViewContentAlignment.MiddleLeft, {cxSMSProviderShort, cxUserName, cxSenderID, cxMsgLen _
                        , cxMsgLenLimit, cxSingleSms, cxSMSsegment, cxIncludeCode})


        ' Every column is passed here, so the row order shown comes from the ORDER BY of the query
        ' in fillGrid.
        udgdColumnNotSortable(dgvSmsPack, {cxSMSProviderId, cxUserPackId, cxSMSProviderShort, cxUserName, cxPassword, cxSenderID, cxActive _
                               , cxMsgLen, cxMsgLenLimit, cxSingleSms, cxSMSsegment, cxIncludeCode})

    End Sub

    ''' <summary>
    ''' Picks one of three queries, fills a DataSet and copies each result row into the grid cell by
    ''' cell, reading the columns by name.
    ''' </summary>
    Private Sub fillGrid()
        '-----------------------------------------------------------------------------------
        'Function          :fillGrid
        'Description       :Fills grid with SMS pack users
        '-----------------------------------------------------------------------------------

        Dim sQuery As String
        Dim sqlCmd As SqlClient.SqlCommand

        Dim dRecord As New DataSet
        Dim dAdapter As New SqlClient.SqlDataAdapter

        Dim intPtr As Integer
        With dgvSmsPack
            ' Rows are cleared and then eight blank rows are added (seven and one). The loop below
            ' fills these first and adds rows only when the result is longer, so a short result
            ' leaves blank rows at the end.
            .Rows.Clear()
            .Rows.Add(7)
            .Rows.Add()

            ' This branch alone has no UserPackId filter and sorts by user name.
            If gIsProgrammer = True Then

                ' The CASE turns a stored 'A' into "Active" and 'I' into a blank. The double-click
                ' handler checks for the "Active" text to set the check box.
                sQuery = "select u.SMSProviderId,s.SMSProviderShort,UserPackId,SMSLoginUserName,SMSLoginPassword,SenderID,case IsActive when 'A' then 'Active' when 'I' then ' ' end as IsActive ," & _
                         "MessageMaxLength,MessageMaxLengthLimit,SMSMaxLength,SMSSegmentMaxLength,IncludeCountryCode  from SMSProvideMaster as s inner join SMSPackUserDetails as u " & _
                         "on s.SMSProviderId = u.SMSProviderId order by SMSLoginUserName"
            ElseIf order = 1 Then

                ' Reached once after a save, when order is 1. It applies the same id filter as the
                ' default query but sorts by UserPackId descending.
                sQuery = " select u.SMSProviderId,s.SMSProviderShort,UserPackId,SMSLoginUserName,SMSLoginPassword,SenderID, case IsActive when 'A' then 'Active' when 'I' then ' ' end as IsActive ," & _
                        "MessageMaxLength,MessageMaxLengthLimit,SMSMaxLength,SMSSegmentMaxLength,IncludeCountryCode  from SMSProvideMaster as s inner join SMSPackUserDetails as u  " & _
                        "on s.SMSProviderId = u.SMSProviderId where UserPackId > " & 100 & " order by UserPackId desc "
                ' Resetting the flag here makes the descending order apply to this single fill
                ' only.
                order = 0
            Else
                sQuery = " select u.SMSProviderId,s.SMSProviderShort,UserPackId,SMSLoginUserName,SMSLoginPassword,SenderID, case IsActive when 'A' then 'Active' when 'I' then ' ' end as IsActive  ," & _
                       "MessageMaxLength,MessageMaxLengthLimit,SMSMaxLength,SMSSegmentMaxLength,IncludeCountryCode  from SMSProvideMaster as s inner join SMSPackUserDetails as u  " & _
                       "on s.SMSProviderId = u.SMSProviderId where UserPackId > " & 100 & " order by SMSLoginUserName "
            End If

            sqlCmd = New SqlClient.SqlCommand(sQuery, conMember)
            dAdapter = New SqlClient.SqlDataAdapter(sqlCmd)
            dAdapter.Fill(dRecord)

            ' With no result rows, the blank rows are removed too, leaving an empty grid. Load
            ' hides Label9 in that case.
            If dRecord.Tables(0).Rows.Count = 0 Then
                dgvSmsPack.Rows.Clear()
            End If

            For intPtr = 0 To dRecord.Tables(0).Rows.Count - 1

                ' A row is added only when the result has more rows than the grid already holds.
                If intPtr >= .Rows.Count Then
                    .Rows.Add()
                End If

                '-------------------------------------------------------------

                .Rows(intPtr).Cells(cxSMSProviderId).Value = dRecord.Tables(0).Rows(intPtr).Item("SMSProviderId")
                ' Cells are filled by cx index from named result columns, so the column order in
                ' the SELECT does not matter.
                .Rows(intPtr).Cells(cxUserPackId).Value = dRecord.Tables(0).Rows(intPtr).Item("UserPackId")
                .Rows(intPtr).Cells(cxSMSProviderShort).Value = dRecord.Tables(0).Rows(intPtr).Item("SMSProviderShort")
                .Rows(intPtr).Cells(cxUserName).Value = dRecord.Tables(0).Rows(intPtr).Item("SMSLoginUserName")
                ' The password cell gets the stored value, which saveSMSPack wrote through
                ' Encrypt; the double-click handler decrypts it back into the boxes.
                .Rows(intPtr).Cells(cxPassword).Value = dRecord.Tables(0).Rows(intPtr).Item("SMSLoginPassword")
                .Rows(intPtr).Cells(cxSenderID).Value = dRecord.Tables(0).Rows(intPtr).Item("SenderID")
                .Rows(intPtr).Cells(cxActive).Value = dRecord.Tables(0).Rows(intPtr).Item("IsActive")
                .Rows(intPtr).Cells(cxMsgLen).Value = dRecord.Tables(0).Rows(intPtr).Item("MessageMaxLength")
                .Rows(intPtr).Cells(cxMsgLenLimit).Value = dRecord.Tables(0).Rows(intPtr).Item("MessageMaxLengthLimit")
                .Rows(intPtr).Cells(cxSingleSms).Value = dRecord.Tables(0).Rows(intPtr).Item("SMSMaxLength")
                .Rows(intPtr).Cells(cxSMSsegment).Value = dRecord.Tables(0).Rows(intPtr).Item("SMSSegmentMaxLength")
                .Rows(intPtr).Cells(cxIncludeCode).Value = dRecord.Tables(0).Rows(intPtr).Item("IncludeCountryCode")
            Next
        End With

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order and stop at the first failure, which shows a message and
    ''' focuses that field. The database lookup for a duplicate name comes last, so it runs only
    ''' after every field check passes. Message Max.Length Limit is not checked.
    ''' </summary>
    Private Function isSavable() As Boolean
        '-----------------------------------------------------------------------------------
        'Function          :isSavable
        'Description       :Checks pre saving conditions
        'Return            :True if savable, otherwise false
        '-----------------------------------------------------------------------------------

        If String.IsNullOrWhiteSpace(cmbSmsProvider.Text) Then
            uMsgE("Select SMS Provider")
            cmbSmsProvider.Focus()
            isSavable = False

        ElseIf String.IsNullOrWhiteSpace(txtUserName.Text) Then
            uMsgE("Enter User Name ")
            txtUserName.Focus()
            isSavable = False

        ElseIf String.IsNullOrWhiteSpace(txtPassword.Text) Then
            uMsgE("Enter Password")
            txtPassword.Focus()
            isSavable = False

        ElseIf String.IsNullOrWhiteSpace(txtConfirm.Text) Then
            uMsgE("Enter Confirm Password")
            txtConfirm.Focus()
            isSavable = False

        ElseIf txtPassword.Text <> txtConfirm.Text Then
            uMsgE("Passwords mismatch")
            txtConfirm.Focus()
            isSavable = False

        ElseIf String.IsNullOrWhiteSpace(txtMsgMaxLen.Text) Then
            uMsgE("Enter Message Max.Length")
            txtMsgMaxLen.Focus()
            isSavable = False

        ElseIf (Val(txtMsgMaxLen.Text) = 0) Then
            uMsgE("Message Max. Length should not be zero")
            txtMsgMaxLen.Focus()
            isSavable = False

        ElseIf String.IsNullOrWhiteSpace(txtSingleSMSMaxlen.Text) Then
            uMsgE("Enter Single SMS Max. Length")
            txtSingleSMSMaxlen.Focus()
            isSavable = False

        ElseIf (Val(txtSingleSMSMaxlen.Text) = 0) Then
            uMsgE("Single SMS Max. Length should not be zero")
            txtSingleSMSMaxlen.Focus()
            isSavable = False

        ElseIf String.IsNullOrWhiteSpace(txtSMSSegmentMaxLen.Text) Then
            uMsgE("Enter SMS Segment Max. Length")
            txtSMSSegmentMaxLen.Focus()
            isSavable = False

        ElseIf (Val(txtSMSSegmentMaxLen.Text) = 0) Then
            uMsgE("SMS Segment Max. Length should not be zero")
            txtSMSSegmentMaxLen.Focus()
            isSavable = False

        ElseIf (Val(txtSMSSegmentMaxLen.Text) > Val(txtSingleSMSMaxlen.Text)) Then
            uMsgE("Segment Max. Length should be less than Single SMS Max. Length")
            txtSMSSegmentMaxLen.Focus()
            isSavable = False

        ElseIf isExisting(txtUserName.Text) Then
            txtUserName.Focus()
            isSavable = False

        Else
            isSavable = True
        End If

    End Function

    ''' <summary>
    ''' In edit mode the account's own id is excluded, so saving an unchanged name is not a
    ''' duplicate. For example, editing id 105 named "x" fails only if some other id also has "x".
    ''' </summary>
    Private Function isExisting(ByVal UserName As String) As Boolean
        '-----------------------------------------------------------------------------------
        'Function          :isExisting
        'Description       :Checks the existence of user name
        'Return            :True if the user name exists, otherwise false
        '-----------------------------------------------------------------------------------
        Dim sSql As String
        If Not editMode Then
            sSql = "select 1 from SMSPackUserDetails where SMSLoginUserName=" & strSQL(UserName) & ""
        Else
            sSql = "select 1 from SMSPackUserDetails where SMSLoginUserName=" & strSQL(UserName) & _
                  " and UserPackId<>" & userPackId

        End If

        ' The query returns 1 when a matching row exists and no value when none does, which does
        ' not equal 1.
        If New SqlClient.SqlCommand(sSql, conMember).ExecuteScalar = 1 Then
            uMsgExists(" '" & UserName & "'")
            ' The name box is cleared before True is returned, so the user has to type a different
            ' name.
            txtUserName.Clear()
            isExisting = True
        Else
            isExisting = False
        End If
    End Function

    ''' <summary>
    ''' Builds a column-to-value Hashtable for saveRecords. Text values go through strSQL, while the
    ''' Val results are added as numbers. The parameter name matches the userPackId field without
    ''' regard to case, so inside this method UserPackId means the argument.
    ''' </summary>
    Private Sub saveSMSPack(ByVal UserPackId As Long)
        Dim htblSms As New Hashtable
        Dim cmdCommand As New SqlClient.SqlCommand
        ' Only the Encrypt result is written to SMSLoginPassword; the grid double-click reverses
        ' it with Decrypt.
        Dim encryptPassword As String = Encrypt(txtPassword.Text)
        smsProviderId = cmbSmsProvider.SelectedValue

        htblSms.Add("SMSLoginPassword", strSQL(encryptPassword))
        ' The id is included in the column list for both a new account and an edited one.
        htblSms.Add("UserPackId", UserPackId)
        htblSms.Add("SMSProviderId", strSQL(smsProviderId))
        htblSms.Add("SMSLoginUserName", strSQL(txtUserName.Text))
        htblSms.Add("SenderID", strSQL(txtSenderId.Text))

        ' Checking Active first sets every currently active row to 'I' with a separate command,
        ' and this row is then written as 'A'. This keeps a single active account after the save.
        If chkActive.Checked = True Then
            Dim sQuery As String
            sQuery = "update SMSPackUserDetails set IsActive = 'I' where IsActive = 'A'"
            cmdCommand = New SqlClient.SqlCommand(sQuery, conMember)
            cmdCommand.ExecuteNonQuery()
            htblSms.Add("IsActive", strSQL("A"))
        Else
            ' In edit mode with Active unchecked, no IsActive entry is added, so the stored status
            ' is not rewritten by this save. When the stored status is 'A', the message tells the
            ' user it cannot be changed.
            If editMode Then
                Dim query As String
                query = "select IsActive from SMSPackUserDetails where UserPackId = " & UserPackId
                cmdCommand = New SqlClient.SqlCommand(query, conMember)
                If CStr(cmdCommand.ExecuteScalar) = "A" Then
                    uMsgE("Can not change the status...")
                End If
            Else
                ' A new account is saved as inactive unless Active was checked.
                htblSms.Add("IsActive", strSQL("I"))
            End If

        End If

        ' isSavable rejected zero or blank for three of these, but the limit box is not checked,
        ' so a blank limit is saved as 0.
        htblSms.Add("MessageMaxLength", Val(txtMsgMaxLen.Text))
        htblSms.Add("MessageMaxLengthLimit", Val(txtMsgMaxLenLimit.Text))
        htblSms.Add("SMSMaxLength", Val(txtSingleSMSMaxlen.Text))
        htblSms.Add("SMSSegmentMaxLength", Val(txtSMSSegmentMaxLen.Text))
        ' Stored as 'Y' or 'N'; the double-click handler checks only for 'Y'.
        If chkIncludeCode.Checked = True Then
            htblSms.Add("IncludeCountryCode", strSQL("Y"))
        Else
            htblSms.Add("IncludeCountryCode", strSQL("N"))
        End If


        ' A new account gets an empty condition, and an edited one gets a condition on its id.
        If editMode = False Then
            saveRecords("SMSPackUserDetails", htblSms, "", conMember, Nothing)
        Else
            saveRecords("SMSPackUserDetails", htblSms, "UserPackId= " & UserPackId, conMember, Nothing)
        End If
        '------------------------------
    End Sub

    ''' <summary>
    ''' Refuses in new-entry mode and for an account whose stored status is 'A'. The status is read
    ''' from the database, not from the check box.
    ''' </summary>
    Private Function isDeletable() As Boolean
        '-----------------------------------------------------------------------------------
        'Function          :isDeletable
        'Description       :Checks pre-delete conditions
        'Return            :True is deletable, otherwise false
        '-----------------------------------------------------------------------------------
        Dim sQuery As String
        If Not editMode Then
            'Cant delete if new 
            uMsgD("in 'New' Mode")
            isDeletable = False
        Else
            sQuery = "select IsActive from SMSPackUserDetails where UserPackId = " & userPackId
            Dim cmd As New SqlClient.SqlCommand(sQuery, conMember)

            ' If no row is found, CStr of the empty result is "", so the account counts as
            ' deletable.
            If CStr(cmd.ExecuteScalar) = "A" Then
                uMsgE("Deletion denied for 'Active' status")
                isDeletable = False
            Else
                isDeletable = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Acts on the account loaded by double-click (userPackId), the one isDeletable checked. Ids of
    ''' 100 and below are reserved and refused, and those rows are only listed for programmers.
    ''' </summary>
    Private Sub deleteSMS()
        '-----------------------------------------------------------------------------------
        'Function          :deleteSMS
        'Description       :Deletes the selected SMS pack user
        '-----------------------------------------------------------------------------------
        With dgvSmsPack.CurrentRow

            ' Only an account loaded into the fields (edit mode) is deleted.
            If userPackId <> -1 Then 'If user selects a data row

                If userPackId > 100 Then
                    ' Deletes by the userPackId field set on double-click, not by the grid's
                    ' current row.
                    deleteRecords("SMSPackUserDetails", " UserPackId=" & userPackId, conMember, Nothing)
                Else
                    uMsgE("" & userPackId & " is Reserved,Deletion Denied")
                End If
            End If
        End With
    End Sub

    Private Sub frmSMSPackUserDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------------------------------------------------------------------
        'Function          :frmSMSPackUserDetails_Load
        'Description       :Control will come this function on loading of the form
        '-----------------------------------------------------------------------------------
        Try
            Cursor = Cursors.WaitCursor

            ' init leaves the form in new-entry mode with the grid filled, so the selection and
            ' label steps below see the loaded rows.
            init()
            'initializes form

            If dgvSmsPack.Rows.Count > 0 Then dgvSmsPack.CurrentRow.Selected = False 'Highlights selection
            ' The count is 0 only when fillGrid found no rows and cleared its blank rows.
            If dgvSmsPack.Rows.Count = 0 Then Label9.Visible = False
            editMode = changeMode(Me, cnstformCaption, False)
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Deletion checks run before the confirmation box, and the form is refreshed only after a
    ''' confirmed delete.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '-----------------------------------------------------------------------------------
        'Function          :btnDelete_Click
        'Description       :System will come to this function on clicking the 'Delete'
        '-----------------------------------------------------------------------------------
        Try
            If Not isDeletable() Then
                'Checks whether the record can be deleted
                Exit Sub
            End If

            ' The confirmation names the account by the text in the user name box.
            If uMsgBoxDelete(cnstformCaption, " ' " & txtUserName.Text & " ' ") Then
                Cursor = Cursors.WaitCursor
                deleteSMS()

                'notified to Statistics module
                MainMenu.notify("<SMSPackUserDetails>", "", "", "")
                refreshForm()
            End If
            ' The cursor is also reset when the user declines the confirmation.
            Cursor = Cursors.Default
            '----
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
            Exit Sub
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        '-----------------------------------------------------------------------------------
        'Function          :btnRefresh_Click
        'Description       :System will come to this function on clicking the 'Refresh' 
        '-----------------------------------------------------------------------------------
        Try
            Cursor = Cursors.WaitCursor
            refreshForm()
            'Initializes/Refreshes form
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        '-----------------------------------------------------------------------------------
        'Function          :btnClose_Click
        'Description       :System will come to this function on clicking 'Close'.
        '-----------------------------------------------------------------------------------
        Try
            Cursor = Cursors.WaitCursor
            Me.Close()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The steps run in order: validate, assign an id to a new account, save, set the order flag,
    ''' then refresh and notify.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        '-----------------------------------------------------------------------------------
        'Function          :btnSave_Click
        'Description       :Saving
        '-----------------------------------------------------------------------------------
        Try
            If Not isSavable() Then Exit Sub
            '----------
            If Not editMode Then
                ' An existing account keeps the userPackId set by the double-click; only a new one
                ' gets a fresh id here.
                userPackId = getNewUnreservedId("UserPackId", "SMSPackUserDetails", conMember, Nothing)
            End If
            '---------------------
            Cursor = Cursors.WaitCursor
            saveSMSPack(userPackId)
            ' Set before refreshForm so that its fillGrid lists accounts by descending id.
            order = 1
            '---------------
            refreshForm()
            editMode = changeMode(Me, cnstformCaption, False)
            'notified to Statistics module
            MainMenu.notify("<SMSPackUserDetails>", "", "", "")
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        '-----------------------------------------------------------------------------------
        'Function          :txtPassword_KeyDown
        'Description       :SUPPRESSES SPACEBAR WHILE ENTERING PASSWORD
        '-----------------------------------------------------------------------------------
        If e.KeyValue = Keys.Space Then
            ' Blocks the space key in the password box.
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the user name box. Delete runs the same checks, confirmation and deletion as
    ''' the Delete button, but does not call MainMenu.notify.
    ''' </summary>
    Private Sub cmbSmsProvider_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSmsProvider.KeyDown
        '-----------------------------------------------------------------------------------
        'Function          :cmbSmsProvider_KeyDown
        'Description       :MANAGES KEY DOWN EVENTS
        '-----------------------------------------------------------------------------------
        If e.KeyValue = Keys.Enter Then
            txtUserName.Focus()
        End If

        If e.KeyValue = Keys.Delete Then
            If isDeletable() Then
                If uMsgBoxDelete(cnstformCaption, txtUserName.Text) Then
                    Cursor = Cursors.WaitCursor
                    deleteSMS()
                    refreshForm()
                End If
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the clicked row into the fields and enters edit mode. Blank rows have an empty
    ''' UserPackId cell and are ignored.
    ''' </summary>
    Private Sub dgvSmsPack_CellDoubleClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSmsPack.CellDoubleClick
        '-----------------------------------------------------------------------------------
        'Function          :dgvSmsPack_CellDoubleClick_1
        'Description       :When double clicks selected rows data will append in object
        '                   in entry mode
        'Arguments         :
        '     sender        :object calling the function
        '     e             :EventArgs parameters
        '-----------------------------------------------------------------------------------


        Dim strPassword As String
        With dgvSmsPack.CurrentRow
            If Not String.IsNullOrEmpty(.Cells(cxUserPackId).Value) Then 'If user selects a data row
                ' Edit mode is switched on before the fields are filled, so the later save and
                ' delete treat this as an existing account.
                editMode = changeMode(Me, cnstformCaption, True)
                userPackId = .Cells(cxUserPackId).Value
                strPassword = .Cells(cxPassword).Value

                ' Both boxes get the decrypted password, so the match check in isSavable passes
                ' unless the user edits one of them.
                txtPassword.Text = Decrypt(strPassword)
                txtConfirm.Text = Decrypt(strPassword)

                txtSenderId.Text = .Cells(cxSenderID).Value
                txtUserName.Text = .Cells(cxUserName).Value

                ' The provider is chosen by matching the shown SMSProviderShort text, not by its
                ' id.
                cmbSmsProvider.Text = .Cells(cxSMSProviderShort).Value

                ' Depends on the query showing 'A' as "Active"; the blank used for inactive leaves
                ' the box unchecked.
                If .Cells(cxActive).Value = "Active" Then
                    chkActive.Checked = True
                Else
                    chkActive.Checked = False
                End If

                ' Setting this box runs txtMsgMaxLen_TextChanged, which overwrites the limit with
                ' the length minus 10, so the next line must come after it to restore the stored
                ' limit.
                txtMsgMaxLen.Text = .Cells(cxMsgLen).Value
                txtMsgMaxLenLimit.Text = .Cells(cxMsgLenLimit).Value
                txtSingleSMSMaxlen.Text = .Cells(cxSingleSms).Value
                txtSMSSegmentMaxLen.Text = .Cells(cxSMSsegment).Value
                If .Cells(cxIncludeCode).Value = "Y" Then
                    chkIncludeCode.Checked = True
                Else
                    chkIncludeCode.Checked = False
                End If

                ' The sender id is locked for an existing account; F8 on the form unlocks it, and
                ' refreshForm enables it again.
                txtSenderId.Enabled = False

            End If
        End With

        ' Focus returns to the provider combo whether or not a data row was loaded.
        cmbSmsProvider.Focus()

    End Sub

    Private Sub txtConfirm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConfirm.KeyDown
        '-----------------------------------------------------------------------------------
        'Function          :txtConfirm_KeyDown
        'Description       :SUPPRESSES SPACEBAR ON CONFIRM PASSWORD FIELDS
        '-----------------------------------------------------------------------------------
        If e.KeyValue = Keys.Space Then
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' The same decimalTextBox call with the same arguments filters keys for all four length boxes.
    ''' </summary>
    Private Sub txtMsgMaxLen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMsgMaxLen.KeyPress
        '-----------------------------------------------------------------------------------
        'Function          :txtMsgMaxLen_KeyPress
        '-----------------------------------------------------------------------------------
        Try

            decimalTextBox(sender, True, e, 0, False)

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtMsgMaxLenLimit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMsgMaxLenLimit.KeyPress
        '-----------------------------------------------------------------------------------
        'Function          :txtMsgMaxLenLimit_KeyPress
        '-----------------------------------------------------------------------------------
        Try
            decimalTextBox(sender, True, e, 0, False)

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSingleSMSMaxlen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSingleSMSMaxlen.KeyPress
        '-----------------------------------------------------------------------------------
        'Function          :txtSingleSMSMaxlen_KeyPress
        '-----------------------------------------------------------------------------------
        Try
            decimalTextBox(sender, True, e, 0, False)

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtSMSSegmentMaxLen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSMSSegmentMaxLen.KeyPress
        '-----------------------------------------------------------------------------------
        'Function          :txtSMSSegmentMaxLen_KeyPress
        '-----------------------------------------------------------------------------------
        Try

            decimalTextBox(sender, True, e, 0, False)

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmSMSPackUserDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        '-----------------------------------------------------------------------------------
        'Function          :frmSMSPackUserDetails_KeyDown
        'Description       :MANAGES FUNCTION KEYS - CREATE MODE AND DELETE MODE
        '-----------------------------------------------------------------------------------
        nextControlOnKeyDown(e, Me)

        ' F8 re-enables the sender id box that the grid double-click disabled.
        If (e.KeyCode = Keys.F8) Then

            txtSenderId.Enabled = True

        End If

    End Sub

    Private Sub txtMsgMaxLen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsgMaxLen.TextChanged
        '-----------------------------------------------------------------------------------
        'Function          :txtMsgMaxLen_TextChanged
        'Description       :Show max.Length Limit
        'Arguments         :
        '     sender        :object calling the function
        '     e             :EventArgs parameters
        '-----------------------------------------------------------------------------------
        Try
            ' Example: "160" gives a limit of "150". A blank or non-numeric length gives Val 0, so
            ' the limit becomes "-10".
            txtMsgMaxLenLimit.Text = Val(txtMsgMaxLen.Text) - smsLess
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when the combo shows text. SelectedValue is compared with
    ''' clsSMSPack.gEnumProviderId members: LM1 hides the sender id, and any other provider shows
    ''' it. LM3 also relabels the user name box as "Route".
    ''' </summary>
    Private Sub cmbSmsProvider_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSmsProvider.SelectedValueChanged
        '-----------------------------------------------------------------------------------
        'Function          :cmbSmsProvider_SelectedValueChanged
        'Arguments         :
        '     sender        :object calling the function
        '     e             :EventArgs parameters
        '-----------------------------------------------------------------------------------
        If cmbSmsProvider.Text <> "" Then
            If cmbSmsProvider.SelectedValue <> clsSMSPack.gEnumProviderId.LM1 Then
                setSenderIdVisibility(True)
                lblUserName.Text = "User Name"
                If cmbSmsProvider.SelectedValue = clsSMSPack.gEnumProviderId.LM3 Then
                    lblUserName.Text = "Route"
                End If
            Else
                setSenderIdVisibility(False)
                lblUserName.Text = "User Name"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the sender id box and its label together, so the two never differ.
    ''' </summary>
    Private Sub setSenderIdVisibility(ByVal value As Boolean)
        '-----------------------------------------------------------------------------------
        'Function          :setSenderIdVisibility
        '-----------------------------------------------------------------------------------
        txtSenderId.Visible = value
        lblSenderId.Visible = value
    End Sub
End Class
