''' <summary>
''' Adds and renames rows of ResponsibilityMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Responsibility list; gMasterFieldId -1 means add.
''' </summary>
Public Class frmResponsibility

    Private Const cnstformCaption As String = "Responsibility"
    Private editMode As Boolean
    Private responsibilityId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        responsibilityId = -1
        uTxtClear(txtResponsibility)
        txtResponsibility.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtResponsibility.Text) Then
            uMsgE("Enter Responsibility")
            txtResponsibility.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM ResponsibilityMaster WHERE Responsibility=@Name AND ResponsibilityId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtResponsibility.Text)
        cmd.Parameters.AddWithValue("@Id", responsibilityId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtResponsibility.Focus()
            txtResponsibility.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in responsibilityId, so the list can select it afterwards.
            responsibilityId = getNewUnreservedId("ResponsibilityId", "ResponsibilityMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO ResponsibilityMaster(ResponsibilityId, Responsibility) VALUES(@Id, @Name)"
        ElseIf responsibilityId > 100 Then
            cmd.CommandText = "UPDATE ResponsibilityMaster SET Responsibility=@Name WHERE ResponsibilityId=@Id"
        Else
            uMsgE("It is a reserved Responsibility, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", responsibilityId)
        cmd.Parameters.AddWithValue("@Name", txtResponsibility.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub frmResponsibility_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtResponsibility.Text = gMasterFieldName
                responsibilityId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets responsibilityId to -1.
                frmMasterView.FillGrid("", "1=1", "1", responsibilityId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<RESPONSIBILITY>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtResponsibility_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtResponsibility.KeyDown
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

    Private Sub frmResponsibility_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
