''' <summary>
''' Adds and renames rows of SalutationMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Salutation list; gMasterFieldId -1 means add.
''' </summary>
Public Class FrmSalutation

    Private Const cnstformCaption As String = "Salutation"
    Private editMode As Boolean
    Private salutationId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        salutationId = -1
        uTxtClear(txtSalutation)
        txtSalutation.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtSalutation.Text) Then
            uMsgE("Enter Salutation")
            txtSalutation.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM SalutationMaster WHERE Salutation=@Name AND SalutationId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtSalutation.Text)
        cmd.Parameters.AddWithValue("@Id", salutationId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtSalutation.Focus()
            txtSalutation.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in salutationId, so the list can select it afterwards.
            salutationId = getNewUnreservedId("SalutationId", "SalutationMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO SalutationMaster(SalutationId, Salutation) VALUES(@Id, @Name)"
        ElseIf salutationId > 100 Then
            cmd.CommandText = "UPDATE SalutationMaster SET Salutation=@Name WHERE SalutationId=@Id"
        Else
            uMsgE("It is a reserved Salutation, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", salutationId)
        cmd.Parameters.AddWithValue("@Name", txtSalutation.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub FrmSalutation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtSalutation.Text = gMasterFieldName
                salutationId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets salutationId to -1.
                frmMasterView.FillGrid("", "1=1", "1", salutationId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<SALUTATION>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtSalutation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSalutation.KeyDown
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

    Private Sub FrmSalutation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
