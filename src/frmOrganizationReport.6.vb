' Runs the buttons, member-type combo and check boxes of the organization report form. Choosing
' -9998 in cboMemberType opens pnlCustom with the checkable list lstCustom, and stores the combo
' in ctrl and the category in cmbString; OK then passes that category on and refreshes the grid,
' while Cancel hides the panel and may reset ctrl. The integer flags act as guards: the combo and
' OK handlers act only while flagload is 1, and chkCustomSelectAll reaches the list items only
' while chkLod is 0, so code sets them around its own changes.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmOrganizationReport
    Inherits System.Windows.Forms.Form

#Region "Buttons"
    Private Sub btnCustomOK_Click(sender As Object, e As EventArgs) Handles btnCustomOK.Click
        Try
            ' While flagload is not 1 nothing is updated, but focus still returns to ctrl.
            If flagload = 1 Then
                customOKk()

                ' With index above 0, the category in cmbString goes first to contentDelete and
                ' then to customAdd with strarray; a cmbString matching none of the six categories
                ' changes nothing here.
                If index > 0 Then
                    If cmbString = clscustomarray.Area Then
                        contentDelete(clscustomarray.Area)
                        customAdd(clscustomarray.Area, strarray)
                    ElseIf cmbString = clscustomarray.District Then
                        contentDelete(clscustomarray.District)
                        customAdd(clscustomarray.District, strarray)
                    ElseIf cmbString = clscustomarray.Information1 Then
                        contentDelete(clscustomarray.Information1)
                        customAdd(clscustomarray.Information1, strarray)
                    ElseIf cmbString = clscustomarray.Information2 Then
                        contentDelete(clscustomarray.Information2)
                        customAdd(clscustomarray.Information2, strarray)
                    ElseIf cmbString = clscustomarray.Information3 Then
                        contentDelete(clscustomarray.Information3)
                        customAdd(clscustomarray.Information3, strarray)
                    ElseIf cmbString = clscustomarray.MemberType Then
                        contentDelete(clscustomarray.MemberType)
                        customAdd(clscustomarray.MemberType, strarray)
                    End If
                Else
                    ctrl.SelectedValue = -9999L
                End If
                ' A ticked select-all also resets ctrl to -9999, and the box is then cleared.
                If chkCustomSelectAll.Checked Then
                    ctrl.SelectedValue = -9999L
                    chkCustomSelectAll.Checked = False
                End If

                ' The grid is refreshed only after the categories and ctrl's value are settled.
                refreshGrid()
                pnlCustom.Visible = False
            End If
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnCustomCancel_Click(sender As Object, e As EventArgs) Handles btnCustomCancel.Click
        Dim cancelK As Integer
        pnlCustom.Visible = False
        Dim j As Integer
        Dim i As Integer
        For i = 0 To dsCustom.Tables(0).Rows.Count - 1
            ' j becomes 1 when cmbString appears in the first column of dsCustom's first table,
            ' and stays 0 when that table has no rows.
            If dsCustom.Tables(0).Rows(i)(0) = cmbString Then
                j = 1
            End If
        Next

        ' For a category with no row in dsCustom, ctrl is reset to -9999 with chkLod at 1, so
        ' unticking select-all leaves the items alone, and flagload at 0, so the combo handler
        ' does nothing; both flags are then restored.
        If j = 0 Then
            chkLod = 1
            flagload = 0
            chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L
            chkLod = 0
            flagload = 1

            ' cancelK ends as the index just before the first checked item, or 0 when the first is
            ' checked; with three unchecked items it ends at 2, matches Count - 1 and ctrl is
            ' reset again.
            For i = 0 To lstCustom.Items.Count - 1
                If lstCustom.Items(i).Checked = True Then
                    Exit For
                End If
                cancelK = i
            Next

            If cancelK = lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = -9999L
            End If
            ctrl.Focus()
        End If

        ' Whichever branch ran, select-all is cleared with chkLod at 1 so the items keep their
        ' states.
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0

        ctrl.Focus()
    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "Combobox"
    Private Sub cboMemberType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMemberType.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboMemberType
                ' Any value other than -9998 clears arrayId, passes MemberType to contentDelete
                ' and refreshes the grid; -9998 instead fills, sizes and shows the custom panel
                ' and records MemberType in cmbString for OK and Cancel.
                If cboMemberType.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.MemberType)

                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.MemberType, cboMemberType)
                    showSelectCustom(cboMemberType)
                    lstCustom.Width = 214
                    pnlCustom.Width = 216
                    pnlCustom1.Width = 213
                    cmbString = clscustomarray.MemberType
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "CheckBox"
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            ' ActiveControl can be Nothing, so it is tested first; the name test means only a
            ' change made while chkSelectAll has focus is acted on, not changes set from code.
            If IsNothing(Me.ActiveControl) = False Then
                If Me.ActiveControl.Name = "chkSelectAll" Then

                    tbSendSms.Visible = False
                    mobFlag = False
                    mailFlag = False
                    smsTabRefresh()
                    uEnableControls(True, ChkDOJ, ChkDOR, rbtnAll, rbtnLeft, rbtnPresent, cboArea, cboDistrict, cboMemberType, ddlInformation1, ddlInformation2, ddlInformation3, btnView, btnPrint, btnRefresh, btnClose)
                    If dgvMember.Rows.Count <> 0 Then

                        ' Column 0 holds each row's tick; unticking also clears each row's
                        ' selection.
                        If chkSelectAll.Checked Then
                            For i = 0 To dgvMember.Rows.Count - 1
                                dgvMember.Item(0, i).Value = True
                            Next
                        Else
                            For i = 0 To dgvMember.Rows.Count - 1
                                dgvMember.Item(0, i).Value = False
                                dgvMember.Rows(i).Selected = False
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "Buttons"
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            If isViewable() Then
                If dtMember.Rows.Count > 0 Then
                    ' Status is set from the radio buttons before the print form opens; if none is
                    ' checked it keeps its earlier value.
                    If rbtnAll.Checked = True Then
                        Status = ""
                    ElseIf rbtnPresent.Checked = True Then
                        Status = "Status:Present"
                    ElseIf rbtnLeft.Checked = True Then
                        Status = "Status:Left"
                    End If

                    rptOrganizationPrint.Close() ' opened anew, so it shows the list now in the grid
                    rptOrganizationPrint.Show()
                    rptOrganizationPrint.BringToFront()
                Else
                    uMsgE("No data to print")
                    btnView.Focus()
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "Custom"
    Private Sub chkCustomSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            ' With chkLod at 1 this does nothing, so only direct changes are copied to every item.
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked Then
                    For i = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items.Item(i).Checked = True
                    Next
                Else
                    For i = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items.Item(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub lstCustom_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            ' ItemCheck fires before the state changes, so the changing item is judged by
            ' e.NewValue and the others by Checked; any unchecked one clears select-all with
            ' chkLod at 1.
            For i = 0 To lstCustom.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = CheckState.Unchecked Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                Else
                    If lstCustom.Items(i).Checked = False Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                End If
            Next
            ' Reached only when every item will be checked, e.g. items 0 and 1 checked and the
            ' user ticks item 2 of three.
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

End Class
