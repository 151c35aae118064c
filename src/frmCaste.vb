' Windows form that adds or edits one caste row in CasteMaster, linked to a religion picked from a
' combo filled from ReligionMaster. Load fills the combo and clears the fields. If the caller left
' a caste id in gMasterFieldId, load switches to edit mode and loads that caste's name and
' religion. Save checks the input, then inserts under a new id or updates the loaded row, clears
' the form and notifies the main menu. castId and editMode carry state from load through
' validation to save.
Imports System.Data.SqlClient
Imports MembershipManagement.mdlCombo
Imports MembershipManagement.mdlConnection
Imports MembershipManagement.mdlDatabase
Imports MembershipManagement.mdlForm
Imports MembershipManagement.mdlGeneral
Imports MembershipManagement.mdlMsgBox
Imports MembershipManagement.mdlStart
Imports MembershipManagement.mdlTextbox
Public Class frmCaste

    Const cnstFrmCaption = "Caste"
    ''' <summary>
    ''' Holds -1 when no row is loaded; set from gMasterFieldId on load or from a new id on insert.
    ''' </summary>
    Private castId As Long
    Private editMode As Boolean

    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    ''' <summary>
    ''' Initialise form
    ''' </summary>
    Sub initForm()
        mdlForm.showTitleIcon(Me)
        initCombo()
    End Sub

    Sub initCombo()
        ucboFillBySort("ReligionId", "Religion", "ReligionMaster", cmbReligion, conMember, False)
    End Sub

    ''' <summary>
    ''' Clear text fields
    ''' </summary>
    Sub refreshForm()
        uTxtClear(txtCast)
        castId = -1
        ' Resets castId to -1 and takes editMode from changeMode without the edit flag, the same
        ' call load uses for a new record.
        editMode = changeMode(Me, cnstFrmCaption)
    End Sub

    ''' <summary>
    ''' Validate form fields completeness
    ''' </summary>
    Function isSavable() As Boolean
        Dim cndExist As String
        If editMode Then
            ' In edit mode the duplicate check skips the row being edited, so saving an unchanged
            ' name is not a duplicate.
            cndExist = "Caste=" & strSQL(txtCast.Text) & " AND CasteId<>" & strSQL(castId)
        Else
            cndExist = "Caste=" & strSQL(txtCast.Text)
        End If
        ' Checks run in order (religion, name, duplicate); the first failure shows a message,
        ' focuses the field and returns False.
        If CLng(cmbReligion.SelectedIndex) = -1 Then
            uMsgE("Select Religion")
            cmbReligion.Focus()
            Return False
        ElseIf String.IsNullOrWhiteSpace(txtCast.Text) Then
            uMsgE("Enter Caste")
            txtCast.Focus()
            Return False
        ElseIf isExistingRecord("CasteMaster", cndExist) Then
            uMsgExists(cnstFrmCaption)
            txtCast.Focus()
            txtCast.Clear()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Save values to database
    ''' </summary>
    Sub saveCast()
        Dim hshRecord As New Hashtable

        If Not editMode Then
            ' A new record takes its id from getNewUnreservedId before the row is written.
            castId = getNewUnreservedId("CasteId", "CasteMaster", conMember)
            hshRecord.Add("CasteId", castId)
            hshRecord.Add(cnstFrmCaption, strSQL(txtCast.Text))
            hshRecord.Add("ReligionId", cmbReligion.SelectedValue)
            saveRecords("CasteMaster", hshRecord, , conMember)
        Else
            ' Rows with id 100 or below are not updated; for example, castId 50 shows the reserved
            ' message and writes nothing.
            If castId > 100 Then
                hshRecord.Add(cnstFrmCaption, strSQL(txtCast.Text))
                hshRecord.Add("ReligionId", cmbReligion.SelectedValue)
                saveRecords("CasteMaster", hshRecord, "CasteId=" & castId, conMember)
            Else
                uMsgE("It is a reserved Caste, it cannot be updated")
            End If
        End If



    End Sub

    Private Sub frmCaste_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmCast_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            init()
            cmbReligion.Focus()

            ' gMasterFieldId is set elsewhere; -1 means open for a new record.
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstFrmCaption, True)
                txtCast.Text = gMasterFieldName
                castId = gMasterFieldId
                ' The religion is read only if the caste row exists, so a stale id leaves the
                ' combo unchanged.
                If isExistingRecord("CasteMaster", "CasteId=" & castId) Then
                    cmbReligion.SelectedValue = getValue("CasteMaster", "ReligionId", "CasteId=" & castId, conMember)
                End If
            Else
                editMode = changeMode(Me, cnstFrmCaption)
            End If
            ' Cleared so the next opening of the form starts in add mode.
            gMasterFieldId = -1
            If frmMasterGrpSubgrp.cmbGrpMasterOcc.SelectedValue <> -9999L Then
                ' Preselects the religion one position below the other form's combo index, e.g.
                ' index 3 there selects index 2 here.
                cmbReligion.SelectedIndex = frmMasterGrpSubgrp.cmbGrpMasterOcc.SelectedIndex - 1
            End If

            cmbReligion.Focus()
        Catch ex As Exception
            ' Load errors reset the cursor and show a message.
            Cursor = Cursors.Default
            errorTrap(ex.Message, cnstFrmCaption)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            If isSavable() Then
                Me.Cursor = Cursors.WaitCursor
                saveCast()
                ' Clearing here resets castId and editMode, so the next save inserts a new record.
                refreshForm()
                gMasterFieldId = -1
                txtCast.Focus()
                Me.Cursor = Cursors.Default
                MainMenu.notify("<CASTE>")
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, cnstFrmCaption)
        End Try
    End Sub

    Private Sub btnClose_Click_1(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub cmbReligion_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbReligion.KeyDown
        Try
            ' Key value 13 is Enter; it moves focus from religion to caste, then from caste to
            ' Save.
            If e.KeyValue = 13 Then
                txtCast.Focus()
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtCast_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCast.KeyDown
        Try
            If e.KeyValue = 13 Then
                btnSave.Focus()
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
