' Adds a new name to the Information2Master table or renames an existing one, working from one
' text box. On load the caption is read from the registry (falling back to "Information 2"), and
' the form starts in edit mode when gMasterFieldId holds an id other than -1. Saving first runs
' isSavable to reject blank or duplicate names, gets a new id when adding, writes through
' saveInfm2Name, then refreshes the master grid and resets the form. editMode and Information2Id
' are shared by these steps and must be set before saving.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class frmInformation2

    ''' <summary>
    ''' Chooses between insert and update in isSavable, saveInfm2Name and btnSave_Click.
    ''' </summary>
    Dim editMode As Boolean
    Dim Information2Id As Long
    Dim cnstformCaption As String
    Private Sub init()

        initform()
        refreshform()
    End Sub

    Private Sub initform()

        showTitleIcon(Me)
    End Sub

    Private Sub refreshform()

        uTxtClear(txtInformation2)
        txtInformation2.Select()
        ' -1 marks that no record is loaded; btnSave_Click replaces it with a new id before an
        ' insert.
        Information2Id = -1
        editMode = changeMode(Me, cnstformCaption)

    End Sub

    Private Function isSavable() As Boolean

        'check required fields
        Dim chkQuery As String

        ' In edit mode the check leaves out the record's own id, so saving an unchanged name is
        ' not reported as a duplicate.
        If editMode = True Then
            chkQuery = "Information2=" _
            & strSQL(Me.txtInformation2.Text) & " AND Information2Id<>" & strSQL(Information2Id)
        Else
            chkQuery = "Information2=" _
            & strSQL(Me.txtInformation2.Text)
        End If

        If String.IsNullOrWhiteSpace(Me.txtInformation2.Text) Then
            uMsgE("Enter " & cnstformCaption)
            Me.txtInformation2.Focus()
            Return False
        ElseIf isExistingRecord("Information2Master", chkQuery) Then
            uMsgExists(cnstformCaption)
            Me.txtInformation2.Focus()
            ' On a duplicate the text is cleared, so the user has to type the name again.
            Me.txtInformation2.Clear()
            Return False
        End If
        Return True

    End Function

    Private Sub saveInfm2Name()

        Dim clmNameValueSet As New Collections.Hashtable

        clmNameValueSet.Add("Information2Id", Information2Id)
        clmNameValueSet.Add("Information2", strSQL(txtInformation2.Text))

        If editMode = False Then
            saveRecords("Information2Master", clmNameValueSet, "", conMember, Nothing)
        Else
            ' Ids up to 100 are treated as reserved and are not updated: id 100 only shows the
            ' message, while id 101 is written. btnSave_Click still refreshes and resets the form
            ' afterwards.
            If Information2Id > 100 Then
                saveRecords("Information2Master", clmNameValueSet, "Information2Id= " & Information2Id, conMember, Nothing)
            Else
                uMsgE("It is a reserved " & cnstformCaption & ", it cannot be updated")
            End If
        End If

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try

            'check required fields
            If Not isSavable() Then Exit Sub

            If editMode = False Then

                'get a new unreserved Information2Id
                Information2Id = getNewUnreservedId("Information2Id", "Information2Master", conMember, Nothing)

            End If

            Me.Cursor = Cursors.WaitCursor

            'save
            saveInfm2Name()

            Me.Cursor = Cursors.Default

            ' Selects which master list the view shows before FillGrid runs with the saved id.
            frmMasterView.g = eMasterForm.mnuInformation2

            'refresh listview and reset form
            frmMasterView.FillGrid("", "1=1", "1", Information2Id)

            'reset form
            refreshform()
            ' Resets the global so that the next time this form opens, it starts in add mode.
            gMasterFieldId = -1

            MainMenu.notify("<INFORMATION2>", "", "", "")

        Catch ex As Exception

            ' Resets the cursor here too, so a failed save does not leave the wait cursor showing.
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub frmInformation2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            If e.KeyCode = Keys.Escape Then Me.Close()
            ' Exit Sub runs for every key; only Escape closes the form.
            Exit Sub
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmInformation2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            cnstformCaption = getRegistry("INFORMATION2CAPTION")
            If cnstformCaption = String.Empty Then cnstformCaption = "Information 2"
            lblInfm2.Text = cnstformCaption
            init()

            ' The name and id of the record being edited come from the globals set before the form
            ' opens.
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtInformation2.Text = gMasterFieldName
                Information2Id = gMasterFieldId
            Else
                editMode = changeMode(Me, cnstformCaption)
            End If

            gMasterFieldId = -1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Try
            Me.Close()
            Exit Sub
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub txtInformation2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInformation2.KeyDown
        Try
            ' Key value 13 is Enter; it moves focus to Save and does not save.
            If e.KeyValue = 13 Then
                Me.btnSave.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


End Class
