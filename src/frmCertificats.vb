''' <summary>
''' Lets the user add a certificate description to CertificateMaster, or edit one. On load, a
''' gMasterFieldId other than -1 opens that record in edit mode; otherwise the form is in add mode.
''' Saving checks that the trimmed text is not blank and not already used, takes a new unreserved id
''' when adding, and writes through saveRecords. It then refreshes the frmMasterView grid, returns
''' the form to add mode and notifies MainMenu. certificateId and editMode are the state shared
''' between these steps, and refreshFrm resets both.
''' </summary>
Public Class frmCertificats

    ''' <summary>
    ''' -1 means no record yet; a real id comes from the load globals or from getNewUnreservedId.
    ''' </summary>
    Private certificateId As Long
    Private Const cnstFormCaption As String = "Certificate"
    ''' <summary>
    ''' Holds what changeMode returns; isExisting and save choose their branch from it.
    ''' </summary>
    Private editMode As Boolean

    Private Sub init()
        initForm()
        refreshFrm()
    End Sub

    Private Sub initForm()
        Call showTitleIcon(Me)
    End Sub

    Private Sub refreshFrm()
        Call txtCertificate.Clear()
        Call txtCertificate.Select()
        Call txtCertificate.Focus()
        ' Add mode has no id until btnSave_Click fetches one just before saving.
        certificateId = -1

        editMode = changeMode(Me, cnstFormCaption, False)
    End Sub

    Private Function isSavable()

        ' Trim plus IsNullOrWhiteSpace rejects names that are empty or only spaces; the duplicate
        ' check below also uses the trimmed text.
        If String.IsNullOrWhiteSpace(Trim(txtCertificate.Text)) Then
            Call uMsgE("Enter Certificate")
            Call txtCertificate.Clear()
            Call txtCertificate.Focus()
            Return False

        ElseIf isExisting(Trim(txtCertificate.Text)) Then
            Call uMsgExists(cnstFormCaption)
            Call txtCertificate.Focus()
            Call txtCertificate.Clear()
            Return False
        End If

        Return True
    End Function

    Private Function isExisting(ByVal cerName As String)
        Dim cmd As New SqlClient.SqlCommand
        Dim strSQL As String

        ' In edit mode the current row is left out by id, so saving a record under its own name is
        ' not a duplicate: editing id 105 with its own name matches no other row.
        If Not editMode Then
            'special case for duplicate - for a new record
            strSQL = "SELECT 1 FROM CertificateMaster WHERE CertificateDesc=@CertificateDesc"
        Else
            'for others
            strSQL = "SELECT 1 FROM CertificateMaster WHERE CertificateDesc=@CertificateDesc" & _
                     " AND CertificateId<>" & certificateId
        End If

        cmd = New System.Data.SqlClient.SqlCommand(strSQL, conMember)
        cmd.Parameters.AddWithValue("@CertificateDesc", cerName)
        Dim i As Object = cmd.ExecuteScalar
        ' ExecuteScalar gives Nothing when no row matches; compared with 1 that is False, so the
        ' name counts as new.
        If i = 1 Then
            Return True 'exists already
        Else
            Return False 'not exists
        End If

    End Function

    Private Sub save()
        Dim colCertificate As New Hashtable

        colCertificate.Add("CertificateId", certificateId)
        colCertificate.Add("CertificateDesc", strSQL(Trim(txtCertificate.Text)))

        If Not editMode Then  'save record
            ' An empty condition is used when adding; the edit branch passes a condition on
            ' CertificateId.
            saveRecords("CertificateMaster", colCertificate, "", conMember, Nothing)
        Else
            ' Ids up to 100 are reserved: id 100 only shows the message and nothing is written,
            ' while id 101 is updated.
            If certificateId > 100 Then 'do not allow to update reserved items
                saveRecords("CertificateMaster", colCertificate, "CertificateId=" & certificateId, conMember, Nothing)
            Else
                uMsgE("It is a reserved Certificate, it cannot be updated")
            End If
        End If

    End Sub

    Private Sub frmCertificats_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()


            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstFormCaption, True)
                txtCertificate.Text = gMasterFieldName
                certificateId = gMasterFieldId

            Else   'add new
                editMode = changeMode(Me, cnstFormCaption, False)

            End If

            txtCertificate.SelectAll()
            ' Clears the global so the next opening of the form starts in add mode.
            gMasterFieldId = -1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If Not isSavable() Then Exit Sub

            If Not editMode Then
                ' Fetched only after validation passes, so no id is taken for rejected input.
                certificateId = getNewUnreservedId("CertificateId", "CertificateMaster", conMember, Nothing)
            End If


            Cursor = Cursors.WaitCursor
            Save()
            Cursor = Cursors.Default

            frmMasterView.g = 2
            Call frmMasterView.FillGrid("", "1=1", "1", certificateId)

            Call refreshFrm()
            gMasterFieldId = -1
            editMode = changeMode(Me, cnstFormCaption, False)

            MainMenu.notify("<CERTIFICATE>", "", "", "")

        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()
    End Sub

    Private Sub txtCertificate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCertificate.KeyDown
        ' Enter only moves focus to Save; a second Enter then presses the button.
        If e.KeyValue = Keys.Enter Then btnSave.Focus()
    End Sub

    Private Sub frmCertificats_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyValue = Keys.Escape Then Call Me.Close()
    End Sub

End Class
