''' <summary>
''' Adds and renames rows of MemberTypeMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Member Type list; gMasterFieldId -1 means add.
''' </summary>
Public Class frmMemberType

    Private Const cnstformCaption As String = "Member Type"
    Private editMode As Boolean
    Private memberTypeId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        memberTypeId = -1
        uTxtClear(txtMemberType)
        txtMemberType.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtMemberType.Text) Then
            uMsgE("Enter Member Type")
            txtMemberType.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM MemberTypeMaster WHERE MemberType=@Name AND MemberTypeId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtMemberType.Text)
        cmd.Parameters.AddWithValue("@Id", memberTypeId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtMemberType.Focus()
            txtMemberType.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in memberTypeId, so the list can select it afterwards.
            memberTypeId = getNewUnreservedId("MemberTypeId", "MemberTypeMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO MemberTypeMaster(MemberTypeId, MemberType) VALUES(@Id, @Name)"
        ElseIf memberTypeId > 100 Then
            cmd.CommandText = "UPDATE MemberTypeMaster SET MemberType=@Name WHERE MemberTypeId=@Id"
        Else
            uMsgE("It is a reserved Member Type, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", memberTypeId)
        cmd.Parameters.AddWithValue("@Name", txtMemberType.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub frmMemberType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtMemberType.Text = gMasterFieldName
                memberTypeId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets memberTypeId to -1.
                frmMasterView.FillGrid("", "1=1", "1", memberTypeId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<MEMBERTYPE>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMemberType.KeyDown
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

    Private Sub frmMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
