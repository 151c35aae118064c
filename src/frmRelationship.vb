''' <summary>
''' Adds and renames rows of RelationshipMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Relationship list; gMasterFieldId -1 means add.
''' </summary>
Public Class frmRelationship

    Private Const cnstformCaption As String = "Relationship"
    Private editMode As Boolean
    Private relationshipId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        relationshipId = -1
        uTxtClear(txtRelationshipName)
        txtRelationshipName.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtRelationshipName.Text) Then
            uMsgE("Enter Relationship")
            txtRelationshipName.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM RelationshipMaster WHERE RelationshipName=@Name AND RelationshipId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtRelationshipName.Text)
        cmd.Parameters.AddWithValue("@Id", relationshipId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtRelationshipName.Focus()
            txtRelationshipName.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in relationshipId, so the list can select it afterwards.
            relationshipId = getNewUnreservedId("RelationshipId", "RelationshipMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO RelationshipMaster(RelationshipId, RelationshipName) VALUES(@Id, @Name)"
        ElseIf relationshipId > 100 Then
            cmd.CommandText = "UPDATE RelationshipMaster SET RelationshipName=@Name WHERE RelationshipId=@Id"
        Else
            uMsgE("It is a reserved Relationship, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", relationshipId)
        cmd.Parameters.AddWithValue("@Name", txtRelationshipName.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub frmRelationship_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtRelationshipName.Text = gMasterFieldName
                relationshipId = gMasterFieldId
            End If
            ' It is reset after reading, so the next open starts in add mode.
            gMasterFieldId = -1
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If isSaveable() Then
                Cursor = Cursors.WaitCursor
                save()
                frmMasterView.g = 2
                ' FillGrid must run before refreshForm, which resets relationshipId to -1.
                frmMasterView.FillGrid("", "1=1", "1", relationshipId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<RELATIONSHIP>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtRelationshipName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRelationshipName.KeyDown
        Try
            ' Enter only moves focus to Save.
            If e.KeyCode = Keys.Enter Then btnSave.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub frmRelationship_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
