' Resets the membership report form to its default filters and rebuilds the member grid to match
' them. refreshForm clears every filter, date range, custom selection and SMS state, then calls
' informCaption and then initGrid. informCaption reloads the information captions, the show-info
' flags and the SMS option from the registry. initGrid reads those values and the address and
' phone radio buttons to decide which grid columns get width, then calls refreshGrid. The order
' matters: the radio buttons and the registry values must be set before initGrid runs, because
' initGrid only reads them.
Imports Microsoft.Reporting.WinForms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Returns the form to its default state and rebuilds the grid; the default radio buttons are
    ''' checked before initGrid runs, because initGrid builds the address and phone column headers
    ''' from whichever options are checked.
    ''' </summary>
    Private Sub refreshForm()
        ChkDOJ.Focus()
        ' Every filter combo gets the same -9999 value, so all ten filters share one reset value.
        cboArea.SelectedValue = -9999L
        cboBloodGroup.SelectedValue = -9999L
        cboReligion.SelectedValue = -9999L
        cboCaste.SelectedValue = -9999L
        cboDistrict.SelectedValue = -9999L
        cboMaritalstatus.SelectedValue = -9999L
        cboMemberType.SelectedValue = -9999L
        ddlInformation1.SelectedValue = -9999L
        ddlInformation2.SelectedValue = -9999L
        ddlInformation3.SelectedValue = -9999L
        cboGender.Text = "All"
        rbtnPermanentAddr.Checked = True
        ' The checked radio button in each group is drawn in bold and its siblings in regular, so
        ' the fonts are set by hand here to match the checked states.
        rbtnPermanentAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
        rbtnMobile.Checked = True
        rbtnMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
        rbtnAll.Checked = True
        rbtnAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold)
        rbtnPresent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        rbtnLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        rbtnPresentAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        rbtnOfficeAddr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        rbtnResPh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        rbtnOfficePh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular)
        chkResponsibilty.Checked = False
        ChkDOJ.Checked = False
        ChkDOB.Checked = False
        ChkDOR.Checked = False
        ' The date pickers are disabled to match the three date checkboxes just cleared, so no old
        ' date range stays editable.
        uEnableControls(False, dtpFromDOJ, dtpToDOJ, dtpFromDOB, dtpToDOB, dtpFromDOR, dtpToDOR)
        dsCustom.Tables(0).Rows.Clear()
        ' arrayId may never have been created, hence the Nothing check; Array.Clear resets its
        ' elements but keeps its length.
        If Not IsNothing(arrayId) Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        chkCustomSelectAll.Checked = False
        ' informCaption must come before initGrid, which reads gShowInfo4 to gShowInfo6, the
        ' captions and smsOption that it loads.
        informCaption()
        initGrid()
        tbSendSms.Visible = False
        smsTabRefresh()
        firstMember = 0
        ' initGrid may have just made chkSelectAll visible when SMS is enabled; this line, running
        ' afterwards, leaves it hidden after every refresh.
        chkSelectAll.Visible = False
        chkSelectAll.Checked = False
        lblMsgCount.Visible = False
        rbtSMS.Checked = True
        mobFlag = False
        mailFlag = False
    End Sub

    ''' <summary>
    ''' Loads the show-info flags, the six information captions and the SMS option from the registry
    ''' into shared variables that initGrid reads later.
    ''' </summary>
    Private Sub informCaption()
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        gInfo1Caption = getRegistry("INFORMATION1CAPTION")
        gInfo2Caption = getRegistry("INFORMATION2CAPTION")
        gInfo3Caption = getRegistry("INFORMATION3CAPTION")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
        ' In VB, a String compared with = Nothing is also True for an empty string, so an empty
        ' registry value falls back to the default caption too. For example, an empty
        ' INFORMATION2CAPTION gives "Information2".
        If gInfo1Caption = Nothing Then gInfo1Caption = "Information1"
        If gInfo2Caption = Nothing Then gInfo2Caption = "Information2"
        If gInfo3Caption = Nothing Then gInfo3Caption = "Information3"
        If gInfo4Caption = Nothing Then gInfo4Caption = "Information4"
        If gInfo5Caption = Nothing Then gInfo5Caption = "Information5"
        If gInfo6Caption = Nothing Then gInfo6Caption = "Information6"
        ' Only captions 1 to 3 go to labels here; captions 4 to 6 become grid column headers in
        ' initGrid.
        lblInformation1.Text = gInfo1Caption
        lblInformation2.Text = gInfo2Caption
        lblInformation3.Text = gInfo3Caption

        smsOption = getRegistry("SMS_OPTION_IN_MEMBERSHIP")
        ' The SMS button is turned off only when the stored option equals this exact value;
        ' initGrid compares against the same value to hide the selection column.
        If smsOption = "}xƒŠ|" Then
            btnSMS.Enabled = False
        Else
            btnSMS.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns from nothing: it sets the YES/NO flags, inserts a checkbox column,
    ''' writes the headers, sets widths by SMS option, responsibility and show-info flags, then
    ''' locks every column but the checkbox and calls refreshGrid.
    ''' </summary>
    Private Sub initGrid()
        Dim addrType As String
        Dim teleNo As String
        addrType = ""
        teleNo = ""
        ' Every flag is first set to "NO", so only the checked options and the enabled info
        ' columns below end up as "YES".
        strPermanentAddr = "NO"
        strPresentAddr = "NO"
        strOfficeAddr = "NO"
        strMobile = "NO"
        strResPh = "NO"
        strOfficePh = "NO"
        strInfo4 = "NO"
        strInfo5 = "NO"
        strInfo6 = "NO"

        If rbtnPermanentAddr.Checked = True Then
            addrType = "Permanent Address"
            strPermanentAddr = "YES"
        ElseIf rbtnPresentAddr.Checked = True Then
            addrType = "Present Address"
            strPresentAddr = "YES"
        ElseIf rbtnOfficeAddr.Checked = True Then
            addrType = "Office Address"
            strOfficeAddr = "YES"
        End If

        If rbtnMobile.Checked = True Then
            teleNo = "Mobile No."
            strMobile = "YES"
        ElseIf rbtnResPh.Checked = True Then
            teleNo = "Residential Ph"
            strResPh = "YES"
        ElseIf rbtnOfficePh.Checked = True Then
            teleNo = "Office Phone"
            strOfficePh = "YES"
        End If

        If gShowInfo4 Then strInfo4 = "YES"
        If gShowInfo5 Then strInfo5 = "YES"
        If gShowInfo6 Then strInfo6 = "YES"

        ' The old columns are removed first, so the checkbox column inserted next is always column
        ' 0.
        dgvMember.Columns.Clear()

        ' This sets a default height by address type; the branches below override it only in some
        ' cases. For example, with SMS disabled, responsibility checked and only info 4 and 5
        ' shown, no branch sets a height, so it stays 234 for a permanent address and 243
        ' otherwise.
        If addrType = "Permanent Address" Then
            dgvMember.Height = 234
        Else
            dgvMember.Height = 243
        End If
        'check box
        Dim chk As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
        dgvMember.Columns.Insert(0, chk)
        chk.HeaderText = "Select "

        ' The checkbox column and the select-all box appear only when the SMS option is not the
        ' value that disables SMS.
        If smsOption = "}xƒŠ|" Then 'disabling sms select if disabled in reg
            dgvMember.Columns(0).Visible = False
            chkSelectAll.Visible = False
        Else
            dgvMember.Columns(0).Visible = True
            chkSelectAll.Visible = True
        End If

        ' Each branch below passes twelve widths, one per column. A 0 matches a column the
        ' settings turn off: the first entry is 0 here and 1 in the SMS branch, entries six to
        ' eight follow gShowInfo4 to gShowInfo6, the eleventh follows chkResponsibilty, and the
        ' last is always 0.
        If smsOption = "}xƒŠ|" Then 'disabling sms select if disabled in reg
            ' strResponsibility records the checkbox state; when it is unchecked, the
            ' Responsibility header is still written but given width 0.
            If chkResponsibilty.Checked Then
                strResponsibility = "YES"
                uDgdfillHeader(dgvMember, "MemberId", "Sl.No.", "Name", "Membership No.", _
                        gInfo4Caption, gInfo5Caption, gInfo6Caption, _
            addrType, teleNo, "Responsibility", "EmailId")
                If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 3, 2, 2, 2, 2, 2, 2, 2, 0)
                    dgvMember.Height = 234
                ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 2, 2, 0, 2, 2, 2, 0)
                ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 2, 0, 2, 2, 2, 2, 0)
                ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 2, 0, 0, 2, 2, 2, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 2, 2, 2, 2, 2, 0)
                    dgvMember.Height = 234
                ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 2, 0, 2, 2, 2, 0)
                ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 0, 2, 2, 2, 2, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 0, 0, 2, 2, 2, 0)
                    dgvMember.Height = 243
                End If
            Else
                strResponsibility = "NO"
                uDgdfillHeader(dgvMember, "MemberId", "Sl.No.", "Name", "Membership No.", _
                        gInfo4Caption, gInfo5Caption, gInfo6Caption, _
            addrType, teleNo, "Responsibility", "EmailId")
                If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    ' With all three info columns shown and no responsibility column, Name gets
                    ' 3.6 and two other columns get 2.2, which spreads the freed width across the
                    ' remaining columns.
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 3.6, 2.2, 2, 2, 2, 2.2, 2, 0, 0)
                ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 2, 2, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 2, 0, 2, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 2, 0, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 2, 2, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 2, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 0, 2, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 0, 0, 1, 2, 2, 0, 0, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                End If
            End If
        Else
            ' The same eight cases as the branch above, except that the first width is 1, so the
            ' checkbox column is sized.
            If chkResponsibilty.Checked Then
                strResponsibility = "YES"
                uDgdfillHeader(dgvMember, "MemberId", "Sl.No.", "Name", "Membership No.", _
                        gInfo4Caption, gInfo5Caption, gInfo6Caption, _
            addrType, teleNo, "Responsibility", "EmailId")
                If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 3, 2, 2, 2, 2, 2, 2, 2, 0)
                    dgvMember.Height = 234
                ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 2, 2, 0, 2, 2, 2, 0)
                ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 2, 0, 2, 2, 2, 2, 0)
                ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 2, 0, 0, 2, 2, 2, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 2, 2, 2, 2, 2, 0)
                    dgvMember.Height = 234
                ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 2, 0, 2, 2, 2, 0)
                ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 0, 2, 2, 2, 2, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 0, 0, 2, 2, 2, 0)
                    dgvMember.Height = 243
                End If
            Else
                strResponsibility = "NO"
                uDgdfillHeader(dgvMember, "MemberId", "Sl.No.", "Name", "Membership No.", _
                        gInfo4Caption, gInfo5Caption, gInfo6Caption, _
            addrType, teleNo, "Responsibility", "EmailId")
                If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 3.6, 2.2, 2, 2, 2, 2.2, 2, 0, 0)
                ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 2, 2, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 2, 0, 2, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 2, 0, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 2, 2, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 2, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 0, 2, 2, 2, 0, 0)
                    dgvMember.Height = 243
                ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
                    uDgdSetColumnWidthAuto(dgvMember, 1, 0, 1, 2, 2, 0, 0, 0, 2, 2, 0, 0)
                    dgvMember.Height = 243
                End If
            End If
        End If

        ' Alignment and sorting are applied after the headers are filled, so they act on the
        ' columns just created.
        udgdColumnAlign(dgvMember, DataGridViewContentAlignment.MiddleCenter, 2, 0)
        udgdColumnAlign(dgvMember, DataGridViewContentAlignment.MiddleLeft, 1, 3, 4, 5, 6, 7, 8, 9, 11, 10)
        udgdColumnNotSortable(dgvMember, 2, 1, 3, 4, 5, 6, 7, 8, 9, 10, 11)
        dgvMember.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)

        ' Only column 0, the checkbox, stays editable so members can be ticked; every data column
        ' is read-only.
        For Each col In dgvMember.Columns
            If col.Index <> 0 Then
                col.ReadOnly = True
            Else
                col.readonly = False
            End If
        Next
        ' The grid is filled only after its columns are rebuilt, because refreshGrid relies on the
        ' column layout set here.
        refreshGrid()
    End Sub

End Class
