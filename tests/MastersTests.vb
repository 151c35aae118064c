Imports System.Reflection

''' <summary>Steps the masters and fee setup tests share: screens, dialogs, picks and setup rows.</summary>
Friend Module Steps

    ''' <summary>
    ''' Timers armed by OnDialog and not yet disposed; Go disposes and clears all of them when its
    ''' body ends, so a dialog step that never fired cannot act in a later test.
    ''' </summary>
    Private pending As New List(Of Windows.Forms.Timer)
    ''' <summary>
    ''' Failure of the current Go, set by the body or by a dialog step whose exception cannot reach
    ''' the body because it runs in a timer tick.
    ''' </summary>
    Private failure As Exception

    ''' <summary>Ui.Run, with the dialog steps left waiting stopped and their failure raised.</summary>
    Sub Go(ByVal body As Action, ByVal ParamArray answers() As DialogResult)
        ' Cleared on each call so a failure from an earlier Go does not resurface.
        failure = Nothing
        Ui.Run(Sub()
                   Try
                       body()
                   Catch ex As Exception When failure Is Nothing
                       ' The When filter keeps a failure that a dialog step already recorded, so
                       ' that failure is the one reported rather than a later body exception.
                       failure = ex
                   Finally
                       ' Runs whether or not the body threw, so no armed timer outlives this Go.
                       pending.ForEach(Sub(t) t.Dispose())
                       pending.Clear()
                   End Try
               End Sub, answers)
        ' Raised after Ui.Run returns, wrapping the failure and appending the joined Ui.Messages
        ' to its text. A dialog failure is raised here even when the body itself finished.
        If failure IsNot Nothing Then Throw New Exception(failure.Message & vbLf & "Messages: " & String.Join(" | ", Ui.Messages), failure)
    End Sub

    ''' <summary>When the next dialog of type T is up, does act on it and then closes it if still open.</summary>
    Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' Polls every 50 milliseconds. A Windows Forms timer ticks on the UI thread, including
        ' inside the modal loop of the dialog it waits for, which lets it act while ShowDialog
        ' blocks the caller.
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Message boxes are skipped by type name, so OnDialog(Of Form)
                                   ' waits for the real form rather than grabbing an alert.
                                   Dim dialog = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso f.GetType().Name <> "MessageBoxForm")
                                   If dialog Is Nothing Then Return
                                   ' Stopped before act, so that message loops started inside act,
                                   ' such as an alert raised by a save, cannot tick the timer
                                   ' again and act on the same dialog twice.
                                   timer.Stop()
                                   Try
                                       act(dialog)
                                   Catch ex As Exception
                                       ' An exception in a tick handler would not reach the test
                                       ' body, so it is stored for Go to raise.
                                       failure = ex
                                   End Try
                                   ' Closing a dialog that act left open returns control to the
                                   ' click that opened it.
                                   If dialog.Visible Then dialog.Close()
                               End Sub
        ' OnDialog must be called before the click that shows the dialog, because that click only
        ' returns after the dialog closes.
        pending.Add(timer)
        timer.Start()
    End Sub

    ''' <summary>A master's detail form: types name into its box and saves.</summary>
    Sub Detail(ByVal name As String)
        OnDialog(Of Form)(Sub(f)
                              ' Single requires the form to hold exactly one TextBox at any depth;
                              ' otherwise it throws and the failure is recorded.
                              Descendants(f).OfType(Of TextBox).Single().Text = name
                              CType(f.Controls.Find("btnSave", True).Single(), Button).PerformClick()
                          End Sub)
    End Sub

    ''' <summary>The pick list: searches for text and picks the first row found.</summary>
    Sub Pick(ByVal text As String)
        OnDialog(Of frmSelect)(Sub(f)
                                   f.txtSearch.Text = text
                                   ' Indexing row 0 throws when the search leaves no rows, and
                                   ' that failure is recorded.
                                   f.dgvSelect.CurrentCell = f.dgvSelect(1, 0)
                                   f.btnSelect.PerformClick()
                               End Sub)
    End Sub

    Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        ' Depth-first and lazy: each control is followed by its own descendants before its next
        ' sibling.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    ''' <summary>Clicks a menu item on a main window with no screen open and gives back the screen.</summary>
    Function Screen(Of T As Form)(ByVal item As ToolStripItem) As T
        ' Every MDI child is closed first, so the active child after the click is the screen the
        ' item opened.
        For Each child In Forms.MainMenu.MdiChildren
            child.Close()
        Next
        item.PerformClick()
        Ui.Pump()
        ' CType throws if the active child is not a T.
        Return CType(Forms.MainMenu.ActiveMdiChild, T)
    End Function

    ''' <summary>Raises a control's event as the user's key or mouse would (On... method).</summary>
    Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal e As EventArgs)
        ' Calls the protected On... method through reflection, which raises the event for its
        ' handlers as real input would; the method must exist under that name with a single
        ' overload.
        target.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    ''' <summary>Double-clicks the first row whose cell in column col holds value.</summary>
    Sub DoubleClickRow(ByVal grid As DataGridView, ByVal col As Integer, ByVal value As Object)
        Dim row = RowOf(grid, col, value)
        ' The current cell is put in the first visible column, because a hidden column cannot be
        ' made current.
        grid.CurrentCell = grid(grid.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index, row)
        Raise(grid, "OnCellDoubleClick", New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, row))
    End Sub

    Function RowOf(ByVal grid As DataGridView, ByVal col As Integer, ByVal value As Object) As Integer
        ' Compares as strings, so an Integer id matches a Long or text cell. First throws if no
        ' row matches, and the first of several matches wins.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells(col).Value) = Convert.ToString(value)).Index
    End Function

    ''' <summary>Runs a statement on the year database with values @p0, @p1 ... and gives back the first value.</summary>
    Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using cmd As New SqlClient.SqlCommand(text, conMember)
            For i = 0 To values.Length - 1
                ' Parameters are named by position, @p0 for values(0) and so on; Nothing becomes
                ' DBNull.Value so a NULL can be passed.
                cmd.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            ' ExecuteScalar returns the first column of the first row. It returns Nothing when
            ' there is no row, which the Assert.Null checks rely on, and DBNull.Value for a NULL.
            ' It also runs statements that return nothing.
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Setup: a row (new unreserved id, then the given values) in a table; gives back its id.</summary>
    Function AddRow(ByVal table As String, ByVal columns As String, ByVal ParamArray values() As Object) As Integer
        ' The id column is the first name in columns.
        Dim id As Integer = getNewUnreservedId(columns.Split(","c)(0), table, conMember, Nothing)
        Dim all = {CObj(id)}.Concat(values).ToArray()
        ' Table and column names go into the text, and only the values are parameters. For
        ' example, addInstallment's call builds INSERT INTO
        ' Installment(InstallmentId,InstallmentName,SlNo) VALUES(@p0,@p1,@p2), with @p0 the new
        ' id.
        Sql("INSERT INTO " & table & "(" & columns & ") VALUES(" & String.Join(",", all.Select(Function(v, i) "@p" & i)) & ")", all)
        Return id
    End Function

    Function AddMember(ByVal name As String, ByVal feesCategoryId As Integer, Optional ByVal salutationId As Object = Nothing) As Integer
        ' With salutationId left as Nothing, Sql stores NULL for SalutationId.
        Return AddRow("Member", "MemberId,MemberName,FeesCategoryId,SalutationId", name, feesCategoryId, salutationId)
    End Function

End Module

''' <summary>
''' Each test opens a master's list screen from the kinds table, arms any detail dialog with Detail
''' or OnDialog, then clicks and checks the table and Ui.Messages.
''' </summary>
Public Class MastersTests

    ''' <summary>The simple masters: menu item, table, id column, name column, caption.</summary>
    Private Shared ReadOnly kinds()() As String = {
        ({"mnuSalutation", "SalutationMaster", "SalutationId", "Salutation", "Salutation"}),
        ({"mnuReligion", "ReligionMaster", "ReligionId", "Religion", "Religion"}),
        ({"mnuBloodGroup", "BloodGroupMaster", "BloodGroupId", "BloodGroup", "Blood Group"}),
        ({"mnuQualification", "QualificationMaster", "QualificationId", "Qualification", "Qualification"}),
        ({"mnuOccupation", "OccupationMaster", "OccupationId", "Occupation", "Occupation"}),
        ({"mnuDesignation", "DesignationMaster", "DesignationId", "Designation", "Designation"}),
        ({"mnuResponsibility", "ResponsibilityMaster", "ResponsibilityId", "Responsibility", "Responsibility"}),
        ({"mnuArea", "AreaMaster", "AreaId", "Area", "Area"}),
        ({"mnuDistrict", "DistrictMaster", "DistrictId", "District", "District"}),
        ({"mnuMemberType", "MemberTypeMaster", "MemberTypeId", "MemberType", "Member Type"}),
        ({"mnuFeesCategory", "FeesCategoryMaster", "FeesCategoryId", "FeesCategory", "Fees Category"}),
        ({"mnuRelationship", "RelationshipMaster", "RelationshipId", "RelationshipName", "Relationship"}),
        ({"mnuReleavingReason", "ReleavingReasonMaster", "ReleavingReasonId", "ReleavingReason", "Releaving Reason"}),
        ({"mnuInformation1", "Information1Master", "Information1Id", "Information1", "Information 1"}),
        ({"mnuInformation2", "Information2Master", "Information2Id", "Information2", "Information 2"}),
        ({"mnuInformation3", "Information3Master", "Information3Id", "Information3", "Information 3"}),
        ({"mnuCertificate", "CertificateMaster", "CertificateId", "CertificateDesc", "Certificate"})}

    Private Shared Function list(ByVal kind() As String) As frmMasterView
        ' The MainMenu menu item named by kind(0) is not public, so it is read through reflection
        ' as an instance property and then opened; every simple master opens as a frmMasterView.
        Return Screen(Of frmMasterView)(GetType(MainMenu).GetProperty(kind(0), BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Forms.MainMenu))
    End Function

    Private Shared Function names(ByVal grid As DataGridView) As List(Of String)
        ' Column 2 holds each entry's name.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)).ToList()
    End Function

    Private Shared Sub tick(ByVal grid As DataGridView, ByVal ParamArray entries() As String)
        For Each r As DataGridViewRow In grid.Rows
            ' Every row is set, and ticked only if its name is listed, so ticks from an earlier
            ' call are cleared.
            r.Cells(1).Value = entries.Contains(CStr(r.Cells(2).Value))
        Next
    End Sub

    <Fact>
    Public Sub EachMasterListsItsEntriesAndSaysWhenASearchFindsNone()
        Session.Start()
        Go(Sub()
               For Each kind In kinds
                   Dim view = list(kind)
                   Dim count As Integer = Sql("SELECT COUNT(*) FROM " & kind(1))
                   Assert.Equal(kind(4), view.Text)
                   Assert.Equal(count, view.dgvMaster.Rows.Count)
                   ' "zq" is expected to match nothing: the not-found text comes last and the grid
                   ' keeps all its rows.
                   view.txtSearch.Text = "zq"
                   Assert.Equal(kind(4) & " With 'zq' Not Found", Ui.Messages.Last())
                   Assert.Equal(count, view.dgvMaster.Rows.Count)
               Next
               ' kinds(0) is the Salutation entry; searching "Mrs" is expected to leave only
               ' "Mrs.".
               list(kinds(0)).txtSearch.Text = "Mrs"
               Assert.Equal({"Mrs."}, names(Forms.frmMasterView.dgvMaster))
           End Sub)
    End Sub

    <Fact>
    Public Sub EachMasterAddsAndRenamesAnEntryThroughItsDetailForm()
        Session.Start()
        Go(Sub()
               For Each kind In kinds
                   Dim view = list(kind)
                   Dim name = "mt " & kind(4)
                   ' Detail is armed before btnNew, which opens the detail form that receives the
                   ' name and saves.
                   Detail(name)
                   view.btnNew.PerformClick()
                   Dim id As Integer = Sql("SELECT " & kind(2) & " FROM " & kind(1) & " WHERE " & kind(3) & "=@p0", name)
                   Assert.True(id > 100, kind(4))
                   Assert.Equal(name, view.dgvMaster.SelectedRows.Cast(Of DataGridViewRow).Single().Cells(2).Value)
                   Detail(name & " renamed")
                   ' Column 0 holds the id; double-clicking that row opens the detail form, which
                   ' the second Detail renames.
                   DoubleClickRow(view.dgvMaster, 0, id)
                   Assert.Equal(name & " renamed", Sql("SELECT " & kind(3) & " FROM " & kind(1) & " WHERE " & kind(2) & "=@p0", id))
                   Assert.Contains(name & " renamed", names(view.dgvMaster))
               Next
               Assert.Empty(Ui.Errors)
           End Sub)
    End Sub

    <Fact>
    Public Sub DeleteTakesTheTickedEntriesAndRefusesReservedAndUsedOnes()
        Session.Start()
        Go(Sub()
               Dim view = list(kinds(0))
               For Each name In {"mt Sal A", "mt Sal B", "mt Sal Used"}
                   Detail(name)
                   view.btnNew.PerformClick()
               Next
               ' Giving a member this SalutationId is what puts the entry in use.
               AddMember("mt Salutation user", 1, Sql("SELECT SalutationId FROM SalutationMaster WHERE Salutation='mt Sal Used'"))
               ' The deletes run in this order: nothing ticked, then the reserved "Mr.", then the
               ' used entry (asked, then refused), then A, B and Mr. together, which deletes only
               ' A and B.
               view.btnDelete.PerformClick()
               tick(view.dgvMaster, "Mr.")
               view.btnDelete.PerformClick()
               tick(view.dgvMaster, "mt Sal Used")
               view.btnDelete.PerformClick()
               tick(view.dgvMaster, "mt Sal A", "mt Sal B", "Mr.")
               view.btnDelete.PerformClick()
               Assert.Equal({"Select Salutation to Delete", "Cannot Delete 'Mr.' as this type is reserved",
                             "Are you sure you want to Delete  the  Salutation 'mt Sal Used'?", "This Salutation is in use, it can't be deleted",
                             "Are you sure you want to Delete  the selected Salutations other than predefined?"}, Ui.Messages)
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SalutationMaster WHERE Salutation IN ('mt Sal A','mt Sal B')")))
               Assert.Equal(2, CInt(Sql("SELECT COUNT(*) FROM SalutationMaster WHERE Salutation IN ('Mr.','mt Sal Used')")))
               Assert.Contains("mt Sal Used", names(view.dgvMaster))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub AnEntryTickedWithTheMouseIsDeletedByTheDeleteKeyAndTheListsStillWork()
        Session.Start()
        AddRow("AreaMaster", "AreaId,Area", "mt Mouse Area")
        Go(Sub()
               ' kinds(7) is the Area entry.
               Dim view = list(kinds(7))
               ' This is the centre of the tick box cell (column 1) in the new area's row; mouse
               ' down, up and click are raised there in the order a real mouse would raise them.
               Dim cell = view.dgvMaster.GetCellDisplayRectangle(1, RowOf(view.dgvMaster, 2, "mt Mouse Area"), False)
               Dim mouse = New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0)
               Raise(view.dgvMaster, "OnMouseDown", mouse)
               Raise(view.dgvMaster, "OnMouseUp", mouse)
               Raise(view.dgvMaster, "OnMouseClick", mouse)
               ' The Delete key then removes the ticked entry after the confirmation.
               Raise(view.dgvMaster, "OnKeyDown", New KeyEventArgs(Keys.Delete))
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM AreaMaster WHERE Area='mt Mouse Area'")))
               ' After the delete, the grid keeps its three columns and the Salutation list still
               ' shows every row.
               Assert.Equal(3, view.dgvMaster.ColumnCount)
               Assert.Equal(CInt(Sql("SELECT COUNT(*) FROM SalutationMaster")), list(kinds(0)).dgvMaster.Rows.Count)
               Assert.Equal({"Are you sure you want to Delete  the  Area 'mt Mouse Area'?"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub AfterARefusedDeleteF12AddsANewEntryAndLeavesTheRefusedOneAsItWas()
        Session.Start()
        Dim used = AddRow("AreaMaster", "AreaId,Area", "mt Used Area")
        AddRow("Member", "MemberId,MemberName,FeesCategoryId,AreaId", "mt Area user", 1, used)
        Go(Sub()
               Dim view = list(kinds(7))
               tick(view.dgvMaster, "mt Used Area")
               view.btnDelete.PerformClick()
               Detail("mt F12 New Area")
               ' Detail is armed first. Screen closes the Area list, and F12 on the registration
               ' screen's area combo opens the area detail form.
               Raise(Screen(Of frmMemberRegistration)(Forms.MainMenu.mnuMember).ddlArea, "OnKeyDown", New KeyEventArgs(Keys.F12))
               Assert.Equal("mt Used Area", Sql("SELECT Area FROM AreaMaster WHERE AreaId=@p0", used))
               Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM AreaMaster WHERE Area='mt F12 New Area'")))
               Assert.Equal({"Are you sure you want to Delete  the  Area 'mt Used Area'?", "This Area is in use, it can't be deleted"}, Ui.Messages)
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub CastesAreListedByReligionSearchedAddedRenamedAndDeleted()
        Session.Start()
        Dim religion1 = AddRow("ReligionMaster", "ReligionId,Religion", "mt Religion 1")
        Dim religion2 = AddRow("ReligionMaster", "ReligionId,Religion", "mt Religion 2")
        Go(Sub()
               Dim castes = Screen(Of frmMasterGrpSubgrp)(Forms.MainMenu.mnuCaste)
               Dim add = Sub(religion As Integer, caste As String)
                             ' The dialog expects "Select Religion" for an empty save and "Enter
                             ' Caste" with only the religion set, before the third save.
                             OnDialog(Of frmCaste)(Sub(f)
                                                       f.btnSave.PerformClick()
                                                       f.cmbReligion.SelectedValue = religion
                                                       f.btnSave.PerformClick()
                                                       f.txtCast.Text = caste
                                                       f.btnSave.PerformClick()
                                                   End Sub)
                             castes.btnNew.PerformClick()
                         End Sub
               add(religion1, "mt Caste A")
               add(religion2, "mt Caste B")
               ' The same caste name under the other religion expects "Caste Already Exists", so
               ' mt Caste A keeps religion 1.
               add(religion2, "mt Caste A")
               Assert.Equal({"Select Religion", "Enter Caste", "Select Religion", "Enter Caste", "Select Religion", "Enter Caste", "Caste Already Exists"}, Ui.Messages)
               Assert.Equal(religion1, CInt(Sql("SELECT ReligionId FROM CasteMaster WHERE Caste='mt Caste A'")))
               castes.cmbGrpMasterOcc.SelectedValue = CLng(religion2)
               Assert.Equal({"mt Caste B"}, names(castes.dgvMaster))
               ' With -9999L as the religion, the search is expected to list castes of both
               ' religions.
               castes.cmbGrpMasterOcc.SelectedValue = -9999L
               castes.txtSearch.Text = "mt Caste"
               Assert.Equal({"mt Caste A", "mt Caste B"}, names(castes.dgvMaster))
               OnDialog(Of frmCaste)(Sub(f)
                                         f.txtCast.Text = "mt Caste C"
                                         f.btnSave.PerformClick()
                                     End Sub)
               ' Double-clicking mt Caste A opens the armed dialog, which renames it; its religion
               ' stays religion 1.
               DoubleClickRow(castes.dgvMaster, 2, "mt Caste A")
               Assert.Equal(religion1, CInt(Sql("SELECT ReligionId FROM CasteMaster WHERE Caste='mt Caste C'")))
               tick(castes.dgvMaster, "mt Caste B")
               castes.btnDelete.PerformClick()
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM CasteMaster WHERE Caste IN ('mt Caste A','mt Caste B')")))
               Assert.Contains("mt Caste C", names(castes.dgvMaster))
           End Sub, DialogResult.Yes)
    End Sub

    <Fact>
    Public Sub F12OnAMemberRegistrationComboAddsAnEntryTheComboThenOffers()
        Session.Start()
        Go(Sub()
               Dim view = list(kinds(3))
               ' Opened by its menu item rather than through Screen, so the Qualification list
               ' stays open behind it.
               Forms.MainMenu.mnuMember.PerformClick()
               Dim registration = Forms.frmMemberRegistration
               Detail("mt F12 Area")
               Raise(registration.ddlArea, "OnKeyDown", New KeyEventArgs(Keys.F12))
               ' The combo is expected to offer the new area once F12 has added it.
               registration.ddlArea.SelectedValue = CInt(Sql("SELECT AreaId FROM AreaMaster WHERE Area='mt F12 Area'"))
               Assert.Equal("mt F12 Area", registration.ddlArea.Text)
               ' The qualification list left open shows qualifications still.
               Assert.Equal("Qualification", view.Text)
               Assert.DoesNotContain("mt F12 Area", names(view.dgvMaster))
               Assert.Empty(Ui.Errors)
           End Sub)
    End Sub

    <Fact>
    Public Sub BlankDuplicateAndReservedNamesAreRefused()
        Session.Start()
        Go(Sub()
               Dim view = list(kinds(0))
               OnDialog(Of FrmSalutation)(Sub(f)
                                              f.btnSave.PerformClick()
                                              f.txtSalutation.Text = "Mr."
                                              f.btnSave.PerformClick()
                                              ' A refused duplicate is expected to clear the text
                                              ' box.
                                              Assert.Equal("", f.txtSalutation.Text)
                                          End Sub)
               view.btnNew.PerformClick()
               ' Edit with two entries ticked expects "Select any one Salutation to Edit", and
               ' with the reserved Mr. alone it expects a refusal.
               tick(view.dgvMaster, "Mr.", "Mrs.")
               view.btnEdit.PerformClick()
               tick(view.dgvMaster, "Mr.")
               view.btnEdit.PerformClick()
               ' With gIsProgrammer set, editing Mr. opens the detail form, but saving "Mister" is
               ' still refused as reserved; the Finally resets the flag for later tests.
               gIsProgrammer = True
               Try
                   Detail("Mister")
                   tick(view.dgvMaster, "Mr.")
                   view.btnEdit.PerformClick()
               Finally
                   gIsProgrammer = False
               End Try
               Assert.Equal({"Enter Salutation", "Salutation Already Exists", "Select any one Salutation to Edit",
                             "Cannot Edit 'Mr.' as this type is reserved", "It is a reserved Salutation, it cannot be updated"}, Ui.Messages)
               Assert.Equal(1, CInt(Sql("SELECT COUNT(*) FROM SalutationMaster WHERE Salutation='Mr.'")))
               Assert.Equal(0, CInt(Sql("SELECT COUNT(*) FROM SalutationMaster WHERE Salutation='Mister'")))
           End Sub)
    End Sub

End Class
