''' <summary>
''' Adds or renames QualificationMaster entries through a single text box. On load, the global
''' gMasterFieldId decides the mode: -1 means add, and any other value opens that record for editing
''' with gMasterFieldName as its text. btnSave_Click runs isSaveable before save, then refills the
''' master view grid, resets the form through refreshForm and notifies MainMenu. editMode and
''' qualificationId carry the state between these steps, and refreshForm returns them to add mode
''' with id -1.
''' </summary>
Public Class FrmQualification

#Region " Variable Declarations"

    Private Const cnstformCaption As String = "Qualification"
    Private editMode As Boolean
    Private qualificationId As Long

#End Region

#Region "Procedures"

    Private Sub init()

        initform()
        refreshForm()

    End Sub

    Private Sub initform()

        showTitleIcon(Me)

    End Sub

    Private Sub refreshForm()

        ' -1 marks that no existing record is loaded.
        qualificationId = -1
        uTxtClear(txtQualification)
        txtQualification.Select()
        editMode = changeMode(Me, cnstformCaption, False)

    End Sub

    Private Function isSaveable() As Boolean
        Dim cndStr As String

        ' In edit mode the duplicate check excludes the record's own id, so saving id 120 under
        ' its current name does not match itself.
        If editMode = True Then
            cndStr = "Qualification=" & strSQL(txtQualification.Text) & " AND QualificationId<>" & strSQL(qualificationId)
        Else
            cndStr = "Qualification=" & strSQL(txtQualification.Text)
        End If
        If String.IsNullOrWhiteSpace(txtQualification.Text) Then
            uMsgE("Enter Qualification")
            txtQualification.Focus()
            isSaveable = False
        ElseIf isExistingRecord("QualificationMaster", cndStr) Then
            uMsgExists(cnstformCaption)
            txtQualification.Focus()
            txtQualification.Clear()
            isSaveable = False
        Else
            isSaveable = True
        End If

    End Function

    Private Sub save()

        Dim htbl As New Hashtable

        If editMode = False Then
            ' New records get an id from getNewUnreservedId and are inserted with an empty
            ' condition; the caption constant doubles as the column name.
            qualificationId = getNewUnreservedId("QualificationId", "QualificationMaster", conMember, Nothing)
            htbl.Add("QualificationId", qualificationId)
            htbl.Add(cnstformCaption, strSQL(txtQualification.Text))
            saveRecords("QualificationMaster", htbl, "", conMember, Nothing)
        Else

            ' Ids of 100 and below are treated as reserved and are not updated, though the caller
            ' still refreshes the grid and the form afterwards.
            If qualificationId > 100 Then
                htbl.Add(cnstformCaption, strSQL(txtQualification.Text))
                saveRecords("QualificationMaster", htbl, "QualificationId=" & qualificationId, conMember, Nothing)
            Else
                uMsgE("It is a reserved Qualification, it cannot be updated")
            End If
        End If

    End Sub

#End Region

#Region "Events"

    Private Sub FrmQualification_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            init()
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtQualification.Focus()
                txtQualification.Text = gMasterFieldName
                qualificationId = gMasterFieldId
            Else
                editMode = changeMode(Me, cnstformCaption, False)
            End If
            ' The hand-off value is consumed here so the next opening of the form starts in add
            ' mode.
            gMasterFieldId = -1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            If isSaveable() = True Then
                Cursor = Cursors.WaitCursor
                save()
                frmMasterView.g = 2
                ' In add mode this passes the id that save just assigned, before refreshForm
                ' resets it to -1.
                frmMasterView.FillGrid("", "1=1", "1", qualificationId)
                txtQualification.Focus()
                refreshForm()
                gMasterFieldId = -1
                Cursor = Cursors.Default
            Else
                txtQualification.Focus()
            End If
            ' MainMenu is notified whether or not the save went ahead.
            MainMenu.notify("<QUALIFICATION>", "", "", "")
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, cnstformCaption)
        End Try

    End Sub

    Private Sub txtQualification_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtQualification.KeyDown
        Try
            ' Key value 13 is Enter, which moves focus to the save button rather than saving
            ' directly.
            If e.KeyValue = 13 Then
                btnSave.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, cnstformCaption)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub FrmQualification_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

End Class
