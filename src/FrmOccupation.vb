''' <summary>
''' Adds and renames rows of OccupationMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Occupation list; gMasterFieldId -1 means add.
''' </summary>
Public Class FrmOccupation

    Private Const cnstformCaption As String = "Occupation"
    Private editMode As Boolean
    Private occupationId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        occupationId = -1
        uTxtClear(txtOccupation)
        txtOccupation.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtOccupation.Text) Then
            uMsgE("Enter Occupation")
            txtOccupation.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM OccupationMaster WHERE Occupation=@Name AND OccupationId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtOccupation.Text)
        cmd.Parameters.AddWithValue("@Id", occupationId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtOccupation.Focus()
            txtOccupation.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in occupationId, so the list can select it afterwards.
            occupationId = getNewUnreservedId("OccupationId", "OccupationMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO OccupationMaster(OccupationId, Occupation) VALUES(@Id, @Name)"
        ElseIf occupationId > 100 Then
            cmd.CommandText = "UPDATE OccupationMaster SET Occupation=@Name WHERE OccupationId=@Id"
        Else
            uMsgE("It is a reserved Occupation, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", occupationId)
        cmd.Parameters.AddWithValue("@Name", txtOccupation.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub FrmOccupation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtOccupation.Text = gMasterFieldName
                occupationId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets occupationId to -1.
                frmMasterView.FillGrid("", "1=1", "1", occupationId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<OCCUPATION>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtOccupation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOccupation.KeyDown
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

    Private Sub FrmOccupation_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
