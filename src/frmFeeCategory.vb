''' <summary>
''' Adds and renames rows of FeesCategoryMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a Fees Category list; gMasterFieldId -1 means add.
''' </summary>
Public Class frmFeeCategory

    Private Const cnstformCaption As String = "Fees Category"
    Private editMode As Boolean
    Private feesCategoryId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        feesCategoryId = -1
        uTxtClear(txtFeesCategory)
        txtFeesCategory.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtFeesCategory.Text) Then
            uMsgE("Enter Fees Category")
            txtFeesCategory.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM FeesCategoryMaster WHERE FeesCategory=@Name AND FeesCategoryId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtFeesCategory.Text)
        cmd.Parameters.AddWithValue("@Id", feesCategoryId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtFeesCategory.Focus()
            txtFeesCategory.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in feesCategoryId, so the list can select it afterwards.
            feesCategoryId = getNewUnreservedId("FeesCategoryId", "FeesCategoryMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO FeesCategoryMaster(FeesCategoryId, FeesCategory) VALUES(@Id, @Name)"
        ElseIf feesCategoryId > 100 Then
            cmd.CommandText = "UPDATE FeesCategoryMaster SET FeesCategory=@Name WHERE FeesCategoryId=@Id"
        Else
            uMsgE("It is a reserved Fees Category, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", feesCategoryId)
        cmd.Parameters.AddWithValue("@Name", txtFeesCategory.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub frmFeeCategory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtFeesCategory.Text = gMasterFieldName
                feesCategoryId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets feesCategoryId to -1.
                frmMasterView.FillGrid("", "1=1", "1", feesCategoryId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<FEESCATEGORY>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFeesCategory.KeyDown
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

    Private Sub frmFeeCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
