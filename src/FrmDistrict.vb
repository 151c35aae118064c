''' <summary>
''' Adds and renames rows of DistrictMaster. Ids of 100 or lower are reserved and are never updated here.
''' It opens from the master list and from the F12 key of a District list; gMasterFieldId -1 means add.
''' </summary>
Public Class FrmDistrict

    Private Const cnstformCaption As String = "District"
    Private editMode As Boolean
    Private districtId As Long

    Private Sub init()
        initform()
        refreshForm()
    End Sub

    Private Sub initform()
        showTitleIcon(Me)
    End Sub

    Private Sub refreshForm()
        ' -1 means no record is loaded. Load overrides it when the form is opened for editing.
        districtId = -1
        uTxtClear(txtDistrict)
        txtDistrict.Select()
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub

    ''' <summary>
    ''' The record's own id is left out of the duplicate check, so saving an unchanged name passes.
    ''' A duplicate name also clears the text box.
    ''' </summary>
    Private Function isSaveable() As Boolean
        If String.IsNullOrWhiteSpace(txtDistrict.Text) Then
            uMsgE("Enter District")
            txtDistrict.Focus()
            Return False
        End If
        Dim cmd As New SqlClient.SqlCommand("SELECT 1 FROM DistrictMaster WHERE District=@Name AND DistrictId<>@Id", conMember)
        cmd.Parameters.AddWithValue("@Name", txtDistrict.Text)
        cmd.Parameters.AddWithValue("@Id", districtId)
        If cmd.ExecuteScalar = 1 Then
            uMsgExists(cnstformCaption)
            txtDistrict.Focus()
            txtDistrict.Clear()
            Return False
        End If
        Return True
    End Function

    Private Sub save()
        Dim cmd As New SqlClient.SqlCommand("", conMember)
        If editMode = False Then
            ' The new id is kept in districtId, so the list can select it afterwards.
            districtId = getNewUnreservedId("DistrictId", "DistrictMaster", conMember, Nothing)
            cmd.CommandText = "INSERT INTO DistrictMaster(DistrictId, District) VALUES(@Id, @Name)"
        ElseIf districtId > 100 Then
            cmd.CommandText = "UPDATE DistrictMaster SET District=@Name WHERE DistrictId=@Id"
        Else
            uMsgE("It is a reserved District, it cannot be updated")
            Exit Sub
        End If
        cmd.Parameters.AddWithValue("@Id", districtId)
        cmd.Parameters.AddWithValue("@Name", txtDistrict.Text)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub FrmDistrict_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtDistrict.Text = gMasterFieldName
                districtId = gMasterFieldId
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
                ' FillGrid must run before refreshForm, which resets districtId to -1.
                frmMasterView.FillGrid("", "1=1", "1", districtId)
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
                MainMenu.notify("<DISTRICT>", "", "", "")
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub txtDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDistrict.KeyDown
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

    Private Sub FrmDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' KeyPreview is on, so Escape closes the form from any control.
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

End Class
