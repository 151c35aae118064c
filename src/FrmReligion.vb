''' <summary>
''' Adds and renames rows of ReligionMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Religion list; gMasterFieldId -1 means add.
''' </summary>
Public Class FrmReligion

    Private Const cnstformCaption As String = "Religion"
    Private editMode As Boolean
    Private religionId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        religionId = -1
        uTxtClear(txtReligion)
        txtReligion.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtReligion.Text) Then
            uMsgE("Enter Religion")
            txtReligion.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM ReligionMaster WHERE Religion=@Name AND ReligionId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtReligion.Text)
        cmd.Parameters.AddWithValue("@Id", religionId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtReligion.Focus()
            txtReligion.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in religionId, so the list can select it afterwards.
            religionId = getNewUnreservedId("ReligionId", "ReligionMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO ReligionMaster(ReligionId, Religion) VALUES(@Id, @Name)"
        ElseIf religionId > 100 Then
            cmd.CommandText = "UPDATE ReligionMaster SET Religion=@Name WHERE ReligionId=@Id"
        Else
            uMsgE("It is a reserved Religion, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", religionId)
        cmd.Parameters.AddWithValue("@Name", txtReligion.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub FrmReligion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtReligion.Text = gMasterFieldName
                religionId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets religionId to -1.
                frmMasterView.FillGrid("", "1=1", "1", religionId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<RELIGION>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtReligion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReligion.KeyDown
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

    Private Sub FrmReligion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
