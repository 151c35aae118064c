' Adds a new entry to, or renames an existing entry in, the Information1Master table from a single
' text box. On load the label caption comes from the registry, and the form starts in add mode
' unless a caller has set gMasterFieldId, which switches it to edit mode with that id and name.
' Saving runs isSavable, then fetches a new id in add mode, then calls saveInfm1Name. It then
' refills frmMasterView's grid, resets the form to add mode and notifies MainMenu. editMode and
' Information1Id are shared by all these steps and decide whether a save inserts or updates.
Option Explicit On
Imports System.Data.SqlClient
Public Class FrmInformation1
    ''' <summary>
    ''' True while an existing row is being renamed; it always takes the value returned by
    ''' changeMode.
    ''' </summary>
    Dim editMode As Boolean
    ''' <summary>
    ''' Is -1 while nothing is loaded; in add mode the real id is assigned only after validation
    ''' passes.
    ''' </summary>
    Dim Information1Id As Long
    Dim cnstformCaption As String
    '---------------------------------------------------------------------------------------
    ' Procedure : Init
    ' DateTime  : 4/28/2008 10:51
    ' Purpose   : initialize the form
    '---------------------------------------------------------------------------------------
    '
    Private Sub init()
        initform()
        refreshform()
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : initform
    ' DateTime  : 4/28/2008 10:51
    ' Purpose   : initform the form
    '---------------------------------------------------------------------------------------
    '
    Private Sub initform()
        showTitleIcon(Me)
    End Sub
    Private Sub refreshform()
        uTxtClear(txtInformation1)
        txtInformation1.Select()
        ' Each refresh, including the one after every save, returns the form to add mode with no
        ' id, ready for the next entry.
        Information1Id = -1
        editMode = changeMode(Me, cnstformCaption, False)
    End Sub
    '---------------------------------------------------------------------------------------
    ' Procedure : isSavable
    ' DateTime  : 5/1/2008 14:37
    ' Purpose   : Check before saving Information1
    '----------------------------------------------------------------------------------------
    '
    Private Function isSavable() As Boolean
        Dim Inf1Code As String

        ' In edit mode the row's own id is excluded, so keeping a name unchanged is not a
        ' duplicate; renaming id 105 to its current name matches only row 105, which this
        ' condition filters out.
        If editMode Then
            Inf1Code = "Information1=" & strSQL(txtInformation1.Text) & " AND Information1Id<>" & strSQL(Information1Id)
        Else
            Inf1Code = "Information1=" & strSQL(txtInformation1.Text)
        End If

        If String.IsNullOrWhiteSpace(txtInformation1.Text) Then
            uMsgE("Enter " & cnstformCaption)
            txtInformation1.Focus()
            Return False
        End If
        ' On a duplicate the text is cleared as well as focused, so the user must retype the name.
        If isExistingRecord("Information1Master", Inf1Code) Then
            uMsgExists(cnstformCaption)
            txtInformation1.Focus()
            txtInformation1.Clear()
            Return False
        End If
        Return True
    End Function

    '------------------------------------------------------------------------------
    ' Procedure : SaveInfm1Name
    ' DateTime  : 5/1/2008 13:25
    ' Purpose   : save Information1
    '------------------------------------------------------------------------------

    Private Sub saveInfm1Name()
        Dim htInfm1 As New Hashtable
        htInfm1.Add("Information1Id", Information1Id)
        htInfm1.Add("Information1", strSQL(txtInformation1.Text))
        ' Add mode passes no where clause and uses the id already fetched in btnSave_Click; edit
        ' mode updates the row with the matching id.
        If editMode = False Then
            saveRecords("Information1Master", htInfm1, "", conMember, Nothing)
        Else
            ' Ids of 100 or below are refused with a message. For example, id 100 is not updated
            ' while 101 is, though the caller still goes on to refresh afterwards.
            If Information1Id > 100 Then
                saveRecords("Information1Master", htInfm1, "Information1Id= " & Information1Id, conMember, Nothing)
            Else
                uMsgE("It is a reserved " & cnstformCaption & ", it cannot be updated")
            End If
        End If
    End Sub

    Private Sub FrmInformation1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cnstformCaption = getRegistry("INFORMATION1CAPTION")
            ' Falls back to a fixed caption when the registry value is empty.
            If cnstformCaption = String.Empty Then
                cnstformCaption = "Information 1"
            End If
            lblInfm1.Text = cnstformCaption

            init()
            ' A caller sets gMasterFieldId and gMasterFieldName before opening the form to edit a
            ' row; -1 means add.
            If gMasterFieldId <> -1 Then
                editMode = changeMode(Me, cnstformCaption, True)
                txtInformation1.Text = gMasterFieldName
                Information1Id = gMasterFieldId
            Else
                editMode = changeMode(Me, cnstformCaption, False)
            End If
            ' Reset so the next opening of the form starts in add mode unless a caller sets the id
            ' again.
            gMasterFieldId = -1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    '------------------------------------------------------------------------------
    ' Procedure : BtnSave_Click
    ' DateTime  : 5/1/2008 10:54
    ' Purpose   : Save the Information1 detail
    '------------------------------------------------------------------------------
    '
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If isSavable() Then
                If editMode = False Then
                    ' A new id is fetched only for inserts and only after validation has passed.
                    Information1Id = getNewUnreservedId("Information1Id", "Information1Master", conMember, Nothing)
                End If
                Me.Cursor = Cursors.WaitCursor
                saveInfm1Name()

                Me.Cursor = Cursors.Default

                frmMasterView.g = 2
                ' Refills the master view's grid, passing the saved id.
                frmMasterView.FillGrid("", "1=1", "1", Information1Id)
                refreshform()
                gMasterFieldId = -1
                ' Sends the INFORMATION1 tag to MainMenu after each successful save.
                MainMenu.notify("<INFORMATION1>", "", "", "")
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    '------------------------------------------------------------------------------
    ' Procedure : BtnClose_Click
    ' DateTime  : 4/28/2008 10:43
    ' Purpose   : Close the Information1 detail form
    '------------------------------------------------------------------------------
    '
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtInformation1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInformation1.KeyDown
        Try
            ' Enter only moves focus to Save; the user still has to press Save to store the entry.
            If e.KeyValue = Keys.Enter Then
                btnSave.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub FrmInformation1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Escape closes the form without saving.
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
End Class
