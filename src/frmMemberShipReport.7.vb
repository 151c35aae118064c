' Handles the membership report form's user events: filter radio buttons restyle themselves and
' reload the grid, a checklist panel (pnlCustom, lstCustom, chkCustomSelectAll) records several
' choices for one combo at a time, and a send-SMS tab is opened and closed. The checklist handlers
' share the chkLod flag. Several places set chkLod to 1 before changing
' chkCustomSelectAll.Checked, so chkCustomSelectAll_CheckedChanged leaves the item ticks alone,
' and then set it back to 0. btnCustomOK_Click and btnCustomCancel_Click work on the combo held in
' ctrl and its key cmbString, and read or change the rows of dsCustom.Tables(0). btnSMS_Click
' locks the filter controls and builds a comma-separated list from the ticked grid rows;
' btnSendCancel_Click unlocks the same controls.
Imports MemberShipManagement.CommandClass
Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver
#Region "Events"
    ''' <summary>
    ''' Acts only when this radio button holds focus, that is when the user clicked it. The
    ''' CheckedChanged raised on the sibling that loses its check is skipped because focus is not on
    ''' that sibling, so initGrid runs once per switch. The checked button is drawn bold and its two
    ''' siblings regular.
    ''' </summary>
    Private Sub rbtnPermanentAddr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPermanentAddr.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnPermanentAddr" Then
                    If rbtnPermanentAddr.Checked Then
                        rbtnPermanentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnPresentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnOfficeAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        ' Reached only if this button is unchecked while it still holds focus; it
                        ' just drops its own bold style.
                        rbtnPermanentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same focus guard and styling as rbtnPermanentAddr_CheckedChanged, with the present-address
    ''' button as the bold one.
    ''' </summary>
    Private Sub rbtnPresentAddr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPresentAddr.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnPresentAddr" Then
                    If rbtnPresentAddr.Checked Then
                        rbtnPresentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnPermanentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnOfficeAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnPresentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern again, with the office-address button as the bold one.
    ''' </summary>
    Private Sub rbtnOfficeAddr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnOfficeAddr.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnOfficeAddr" Then
                    If rbtnOfficeAddr.Checked Then
                        rbtnOfficeAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnPresentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnPermanentAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnOfficeAddr.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The phone group (rbtnMobile, rbtnResPh, rbtnOfficePh) uses the same focus guard and bold
    ''' styling as the address group and also calls initGrid.
    ''' </summary>
    Private Sub rbtnMobile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnMobile.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnMobile" Then
                    If rbtnMobile.Checked Then
                        rbtnMobile.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnResPh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnOfficePh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnMobile.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rbtnResPh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnResPh.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnResPh" Then
                    If rbtnResPh.Checked Then
                        rbtnResPh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnMobile.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnOfficePh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnResPh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rbtnOfficePh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnOfficePh.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnOfficePh" Then
                    If rbtnOfficePh.Checked Then
                        rbtnOfficePh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnMobile.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnResPh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnOfficePh.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' chkLod is a guard: when it is 1 the loops below are skipped, so the ticks in lstCustom stay
    ''' as they are. Each Checked change in a loop raises lstCustom_ItemCheck for that item.
    ''' </summary>
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked = True Then
                    For i As Integer = 0 To lstCustom.Items.Count - 1 Step 1
                        lstCustom.Items(i).Checked = True
                    Next
                Else
                    For i As Integer = 0 To lstCustom.Items.Count - 1 Step 1
                        lstCustom.Items(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Applies the checklist to the combo held in ctrl. Everything except the final Focus call is
    ''' skipped unless flagload is 1, and btnCustomCancel_Click sets flagload to 0 only briefly.
    ''' index and strarray are read after customOKk has run.
    ''' </summary>
    Private Sub btnCustomOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomOK.Click
        Try
            If flagload = 1 Then
                customOKk()
                If index > 0 Then
                    ' cmbString picks the clscustomarray key to replace: contentDelete and then
                    ' customAdd run for that same key with strarray.
                    If cmbString = clscustomarray.Area Then
                        contentDelete(clscustomarray.Area)
                        customAdd(clscustomarray.Area, strarray)
                    ElseIf cmbString = clscustomarray.District Then
                        contentDelete(clscustomarray.District)
                        customAdd(clscustomarray.District, strarray)
                    ElseIf cmbString = clscustomarray.Religion Then
                        contentDelete(clscustomarray.Religion)
                        customAdd(clscustomarray.Religion, strarray)
                        ' Religion also reloads cboCaste. It takes the Condition column of the
                        ' last row of dsCustom.Tables(0), read right after customAdd, as the WHERE
                        ' clause on CasteMaster. cboCaste is then set to -9999 and ctrl is pointed
                        ' at cboReligion, so the Focus call at the end lands on the religion
                        ' combo.
                        ucbofillAdvanced("CasteId", "Caste", "CasteMaster WHERE " & dsCustom.Tables(0).Rows(dsCustom.Tables(0).Rows.Count - 1)("Condition"), _
                                                    cboCaste, conMember, True, True, False, False, "''", "Asc")
                        cboCaste.SelectedValue = -9999L
                        ctrl = cboReligion
                    ElseIf cmbString = clscustomarray.Caste Then
                        contentDelete(clscustomarray.Caste)
                        customAdd(clscustomarray.Caste, strarray)
                    ElseIf cmbString = clscustomarray.MaritalStatus Then
                        contentDelete(clscustomarray.MaritalStatus)
                        customAdd(clscustomarray.MaritalStatus, strarray)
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
                    ElseIf cmbString = clscustomarray.BloodGroup Then
                        contentDelete(clscustomarray.BloodGroup)
                        customAdd(clscustomarray.BloodGroup, strarray)
                    End If
                Else
                    ' When index is not above zero, no choice is saved and the combo is set to
                    ' -9999.
                    ctrl.SelectedValue = -9999L
                End If
                ' A fully ticked list also sets the combo to -9999. chkLod is not raised before
                ' the box is cleared here, so when chkLod is 0 its handler also unticks every item
                ' in lstCustom.
                If chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = -9999L
                    chkCustomSelectAll.Checked = False
                End If
                refreshGrid()
                pnlCustom.Visible = False
            End If
            ' Runs even when flagload is not 1, so focus returns to ctrl either way.
            ctrl.Focus()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Closes the panel without saving. The scan below sets flagIndex when dsCustom.Tables(0)
    ''' already holds a row whose first column equals cmbString. The combo itself is reset only when
    ''' no such row exists.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        pnlCustom.Visible = False
        Dim flagIndexN As Integer
        Dim flagIndex As Integer
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1 Step 1
            If dsCustom.Tables(0).Rows(i)(0) = cmbString Then
                flagIndex = 1
            End If
        Next
        If flagIndex = 0 Then
            ' chkLod is set to 1 and flagload to 0 while the box and combo are reset, then both
            ' are put back. Clearing chkCustomSelectAll therefore leaves the item ticks alone.
            chkLod = 1
            flagload = 0
            chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L
            chkLod = 0
            flagload = 1
            ' flagIndexN ends as the index of the last unticked item before the first ticked one.
            ' With four items and none ticked it ends at 3, which equals Count - 1, so the combo
            ' is reset. If item 2 is ticked, the loop stops with flagIndexN at 1 and no reset
            ' happens.
            For i As Integer = 0 To lstCustom.Items.Count - 1 Step 1
                If lstCustom.Items.Item(i).Checked = True Then
                    Exit For
                Else
                    flagIndexN = i
                End If
            Next
            If flagIndexN = (lstCustom.Items.Count - 1) Then
                ctrl.SelectedValue = -9999L
            End If
            ctrl.Focus()
        End If
        ' In both branches the select-all box is cleared under chkLod = 1, so its handler does not
        ' change the item ticks.
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's Checked property changes. The item being changed is
    ''' therefore judged by e.NewValue and every other item by its current Checked value. Any
    ''' untick, or any other unticked item, clears chkCustomSelectAll under chkLod = 1 and leaves.
    ''' Example: three items with 0 and 2 ticked, and the user ticks 1. Item 0 passes, item 1 is
    ''' skipped by Continue For because its new value is Checked, item 2 passes, and the loop ends,
    ''' so the box is ticked.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            For i As Integer = 0 To lstCustom.Items.Count - 1 Step 1
                If i = e.Index Then
                    If e.NewValue <> CheckState.Unchecked Then
                        Continue For
                    Else
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                End If
                If lstCustom.Items.Item(i).Checked = False Then
                    chkLod = 1
                    chkCustomSelectAll.Checked = False
                    chkLod = 0
                    Exit Sub
                End If
            Next
            ' chkLod is not raised before this change, so when the box goes from clear to ticked,
            ' chkCustomSelectAll_CheckedChanged runs with chkLod at 0.
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Each combo KeyDown handler moves focus to lstCustom when Enter is pressed while that combo's
    ''' SelectedValue is -9998. Other keys and other values leave focus where it is.
    ''' </summary>
    Private Sub cboArea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboArea.KeyDown
        If (cboArea.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboDistrict_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboDistrict.KeyDown
        If (cboDistrict.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboReligion_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboReligion.KeyDown
        If (cboReligion.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboCaste_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboCaste.KeyDown
        If (cboCaste.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboMaritalstatus_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMaritalstatus.KeyDown
        If (cboMaritalstatus.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub ddlInformation1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation1.KeyDown
        If (ddlInformation1.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub ddlInformation2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation2.KeyDown
        If (ddlInformation2.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub ddlInformation3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlInformation3.KeyDown
        If (ddlInformation3.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMemberType.KeyDown
        If (cboMemberType.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboBloodGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboBloodGroup.KeyDown
        If (cboBloodGroup.SelectedValue = -9998L And e.KeyValue = Keys.Enter) Then
            lstCustom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Printing needs isViewable to pass and at least one row in dtMember. An empty table shows a
    ''' message and sends focus to btnView instead.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If isViewable() Then
                If dtMember.Rows.Count > 0 Then
                    ' If the report form is open, closing it disposes that default instance, so
                    ' the next reference to rptMembershipPrint gives a new form, and FrmName is
                    ' set on it before Show.
                    rptMembershipPrint.Close()
                    rptMembershipPrint.FrmName = "MembershipReport"
                    rptMembershipPrint.Show()
                    rptMembershipPrint.BringToFront()
                Else
                    uMsgE("No Data To Print")
                    btnView.Focus()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Column 1 of the current row is converted to Long and passed to getMemberDetails. Show comes
    ''' first, so the registration form is already displayed when it is filled.
    ''' </summary>
    Private Sub dgvMember_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMember.CellDoubleClick
        Try
            If dgvMember.CurrentRow.Cells(1).Value <> Nothing Then
                frmMemberRegistration.Show()
                frmMemberRegistration.BringToFront()
                frmMemberRegistration.getMemberDetails(CLng(dgvMember.CurrentRow.Cells(1).Value))
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Same focus guard and bold styling as the address and phone groups, but this status group
    ''' calls refreshGrid rather than initGrid.
    ''' </summary>
    Private Sub rbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnAll.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnAll" Then
                    If rbtnAll.Checked Then
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rbtnPresent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPresent.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnPresent" Then
                    If rbtnPresent.Checked Then
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rbtnLeft_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnLeft.CheckedChanged
        Try
            If Not (IsNothing(ActiveControl)) Then
                If ActiveControl.Name = "rbtnLeft" Then
                    If rbtnLeft.Checked Then
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Bold)
                        rbtnAll.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                        rbtnPresent.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    Else
                        rbtnLeft.Font = New Font("Microsoft Sans Serif", 9.25!, FontStyle.Regular)
                    End If
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the send-SMS tab for the ticked rows. Column 0 of dgvMember is the tick, and column 9
    ''' is tested for DBNull to see whether a row has a mobile number. The two flags record whether
    ''' any ticked row lacks a number and whether any has one.
    ''' </summary>
    Private Sub btnSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim sMembName As String = String.Empty
            If (isViewable()) Then
                If isValidSMS() Then
                    Dim noMobileNo As Integer = 0
                    Dim MobileNo As Integer = 0
                    ' Check MembersMobile No. to Fetch Details of Member
                    For i As Integer = 0 To dgvMember.Rows.Count - 1
                        If (dgvMember.Rows(i).Cells(0).Value = True) Then
                            If IsDBNull(dgvMember(9, i).Value) Then
                                noMobileNo = 1
                            Else
                                MobileNo = 1
                            End If
                        End If
                    Next i
                    ' If every ticked row lacks a number, the handler stops here with a message.
                    ' The cursor is restored before Exit Sub because the reset at the end of the
                    ' Try is skipped. If at least one ticked row has a number, the login dialog is
                    ' shown, whether or not other rows lack one.
                    If (noMobileNo = 1 And MobileNo = 0) Then
                        uMsgI("There is no MobileNo. for the selected Member")
                        Cursor = Cursors.Default
                        Exit Sub
                    ElseIf (noMobileNo = 1 And MobileNo = 1) Then
                        ' ShowDialog is modal, so BringToFront and the pwdValid check run only
                        ' after the dialog closes.
                        frmSMSUserLoginvb.ShowDialog()
                        frmSMSUserLoginvb.BringToFront()
                    ElseIf (noMobileNo = 0 And MobileNo = 1) Then
                        frmSMSUserLoginvb.ShowDialog()
                        frmSMSUserLoginvb.BringToFront()
                    End If
                    ' Only a pwdValid of 1 opens the SMS tab; any other value leaves the form as
                    ' it was.
                    If (frmSMSUserLoginvb.pwdValid = 1) Then
                        tbSendSms.Visible = True
                        tbSendSms.BringToFront()
                        rtxtSMS.Clear()
                        cmbFormat.Focus()

                        ' The report filters and buttons are disabled while the SMS tab is open.
                        ' btnSendCancel_Click passes True for the same controls to undo this, so
                        ' the two lists must be kept in step.
                        uEnableControls(False, ChkDOB, _
                                        ChkDOJ, ChkDOR, _
                                        chkResponsibilty, _
                                        rbtnAll, rbtnLeft, rbtnMobile, rbtnOfficeAddr, rbtnOfficePh, rbtnPermanentAddr, rbtnPresent, rbtnPresentAddr, rbtnResPh, _
                                        cboArea, cboBloodGroup, cboCaste, cboDistrict, cboGender, cboMaritalstatus, cboMemberType, cboReligion, _
                                        ddlInformation1, ddlInformation2, ddlInformation3, _
                                        btnView, btnPrint, btnRefresh, btnClose)
                        ' dtmembSMS is emptied first, then column 1 of each ticked row is joined
                        ' with commas, so ticked rows with values 101 and 205 give "101,205". In
                        ' the mixed case, ticked rows without a mobile number are included too.
                        dtmembSMS.Rows.Clear()
                        For count As Integer = 0 To dgvMember.Rows.Count - 1
                            If (dgvMember(0, count).Value = True) Then
                                If (sMembName = String.Empty) Then
                                    sMembName = CStr(dgvMember(1, count).Value)
                                Else
                                    sMembName = sMembName + ("," & dgvMember(1, count).Value)
                                End If
                            End If
                        Next
                        ' In Visual Basic a String compared with Nothing counts as equal when it
                        ' is empty, so fillmembSMSDetails runs only when at least one row was
                        ' ticked. membCount runs in both cases.
                        If (sMembName <> Nothing) Then
                            fillmembSMSDetails(sMembName)
                        End If
                        membCount()
                    End If
                End If
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            ' The cursor is restored on failure too, before the error is reported.
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub lnkSMSBal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSMSBal.LinkClicked
        Try

            ' The balance dialog is shown only when clsSMSPack.showSMSBalance returns True.
            If (clsSMSPack.showSMSBalance()) Then
                frmShowSMSBalance.ShowDialog()
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Leaves the SMS tab and clears mobFlag and mailFlag before smsTabRefresh runs. It then
    ''' re-enables exactly the controls that btnSMS_Click disabled. The cursor is reset in both the
    ''' normal and the error path.
    ''' </summary>
    Private Sub btnSendCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendCancel.Click
        Try
            Cursor = Cursors.WaitCursor
            tbSendSms.Visible = False
            mobFlag = False
            mailFlag = False
            smsTabRefresh()
            uEnableControls(True, ChkDOB, _
                            ChkDOJ, ChkDOR, _
                            chkResponsibilty, _
                            rbtnAll, rbtnLeft, rbtnMobile, rbtnOfficeAddr, rbtnOfficePh, rbtnPermanentAddr, rbtnPresent, rbtnPresentAddr, rbtnResPh, _
                            cboArea, cboBloodGroup, cboCaste, cboDistrict, cboGender, cboMaritalstatus, cboMemberType, cboReligion, _
                            ddlInformation1, ddlInformation2, ddlInformation3, _
                            btnView, btnPrint, btnRefresh, btnClose)
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region
End Class
