''' <summary>
''' A single-field form that adds or renames entries in the Information3Master table. On load it
''' reads its caption from the registry, and when gMasterFieldId is not -1 it switches to edit mode
''' using the global name and id, then resets that global. Saving runs isSavable, fetches a new id
''' in add mode, and writes through saveInfm3Name. It then refreshes frmMasterView's grid, returns
''' the form to add mode and notifies MainMenu. The fields editMode and Information3Id carry the
''' state between these steps.
''' </summary>
Public Class frmInformation3
    Dim editMode As Boolean
    Dim Information3Id As Long
    Dim cnstformCaption As String

    Private Sub init()
        initform()
        refreshform()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshform()
        uTxtClear(txtInformation3)
        txtInformation3.Select()
        ' -1 means no record is loaded; in edit mode this is replaced by the id from the global in
        ' the Load handler.
        Information3Id = -1
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    Private Function isSavable() As Boolean
        Dim whereStr As String
        If editMode = True Then
            ' In edit mode the record's own id is excluded, so saving id 105 with its unchanged
            ' text matches no other row and is allowed.
            whereStr = "Information3=" & strSQL(txtInformation3.Text) & " AND Information3Id<>" & strSQL(Information3Id)
        Else
            whereStr = "Information3=" & strSQL(txtInformation3.Text)
        End If
        ' Blank or whitespace-only text is rejected before the existence check runs, even though
        ' whereStr is already built.
        If String.IsNullOrWhiteSpace(txtInformation3.Text) Then
            uMsgE("Enter " & cnstformCaption)
            txtInformation3.Focus()
            isSavable = False
        Else
            If isExistingRecord("Information3Master", whereStr) Then
                uMsgExists(cnstformCaption)
                txtInformation3.Focus()
                ' The duplicate text is cleared so the user must type a different name.
                txtInformation3.Clear()
                isSavable = False
            Else
                isSavable = True
            End If
        End If
    End Function


    Private Sub saveInfm3Name()

        Dim rowsInfm3 As New Hashtable

        rowsInfm3.Add("Information3Id", Information3Id)
        rowsInfm3.Add("Information3", strSQL(txtInformation3.Text))

        If editMode = False Then
            saveRecords("Information3Master", rowsInfm3, "", conMember, Nothing)
        Else
            ' Ids of 100 or below are refused in edit mode; only the message is shown, while
            ' btnSave_Click still refreshes the grid and resets the form.
            If Information3Id > 100 Then
                saveRecords("Information3Master", rowsInfm3, "Information3Id= " & Information3Id, conMember, Nothing)
            Else
                uMsgE("It is a reserved " & cnstformCaption & ", it cannot be updated")
            End If
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            If isSavable() Then
                ' The id must be set before saveInfm3Name, because it goes into the hashtable of
                ' saved columns.
                If editMode = False Then Information3Id = getNewUnreservedId("Information3Id", "Information3Master", conMember, Nothing)
                Me.Cursor = Cursors.WaitCursor

                saveInfm3Name()
                Me.Cursor = Cursors.Default
                My.Forms.frmMasterView.g = 2
                ' The id just saved is passed to FillGrid; g is set to 2 beforehand.
                My.Forms.frmMasterView.FillGrid("", "1=1", "1", Information3Id)
                refreshform()
                ' Clearing the global makes the next opening of the form start in add mode.
                gMasterFieldId = -1
                My.Forms.MainMenu.notify("<INFORMATION3>", "", "", "")
            End If
        Catch ex As Exception
            ' The cursor is restored here because the exception may come after WaitCursor was set.
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmInformation3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            If e.KeyCode = Keys.Escape Then Me.Close()

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmInformation3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            cnstformCaption = getRegistry("INFORMATION3CAPTION")
            ' An empty registry value falls back to the default caption.
            If cnstformCaption = String.Empty Then cnstformCaption = "Information 3"
            lblInfm3.Text = cnstformCaption
            init()
            If gMasterFieldId <> -1 Then
                ' This overrides the add mode that init just set through refreshform.
                editMode = changeMode(Me, cnstformCaption, True)
                txtInformation3.Text = gMasterFieldName
                Information3Id = gMasterFieldId
            Else
                editMode = changeMode(Me, cnstformCaption, False)
            End If
            gMasterFieldId = -1

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtInformation3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInformation3.KeyDown
        Try

            ' Enter only moves focus to Save; the user still has to press it.
            If e.KeyValue = Keys.Enter Then btnSave.Focus()

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
