' A member report filter form that reloads its grid and captions from the user's filter choices
' and reacts to messages delivered through IObserver.update. Filter combos share one pattern: the
' value -9998 opens the custom multi-select panel (pnlCustom with lstCustom), and any other value
' clears the stored custom choices for that category and refreshes the grid. The form-level fields
' ctrl, cmbString and arrayId carry the panel's state between handlers. The flagload field gates
' those handlers; it is set to 1 only after init() finishes in Load, so selection events raised
' while combos are filled do nothing. btnView_Click turns the current selections into YES/NO
' flags, values and caption strings held in shared fields.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DialogResult
Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Handles every message by first calling initCombo with the message text, then doing extra
    ''' work for three exact tags. Any other tag gets only the initCombo call.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo(wMsg)
        ' A registration message rebuilds the grid: initGrid runs before fillGrid, the same order
        ' btnView_Click uses.
        If wMsg = "<MemberRegistration>" Then
            initGrid()
            fillGrid()
        End If
        If wMsg = "<SETTINGS>" Then
            refreshForm()
        End If
        If wMsg = "<SMSPackUserDetails>" Then
            clsSMSPack.activeProvider()
        End If
    End Sub

#Region "Events"
    ''' <summary>
    ''' Runs only when isViewable is True, so otherwise the click does nothing beyond setting and
    ''' resetting the cursor. It reloads the grid first and then rebuilds the caption fields, so
    ''' those fields hold this click's values only once the handler returns.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If isViewable = True Then
                Me.chkSelectAll.Checked = False
                initGrid()
                fillGrid()
                ' The four caption strings are cleared here and then grouped: dates go into
                ' strDate, status, type, gender and blood group into strPLString, area, district,
                ' religion and caste into strArea, and marital status plus the three information
                ' fields into strMartialStatus.
                strDate = ""
                strPLString = ""
                strArea = ""
                strMartialStatus = ""
                ' DOJ assigns strDate rather than appending, so it always comes first. With DOJ
                ' and DOB both checked, strDate becomes " DOJ : <from> To <to>     DOB : <from> To
                ' <to>    ", using the pickers' display text.
                If ChkDOJ.Checked = True Then
                    strDOJ = "YES"
                    strfrmDOJ = dtpFromDOJ.Text
                    strtoDOJ = dtpToDOJ.Text
                    strDate = " DOJ : " & strfrmDOJ & " To " & strtoDOJ & "    "
                Else
                    strDOJ = "NO"
                    strDate = ""
                End If
                If ChkDOB.Checked = True Then
                    strDOB = "YES"
                    strfrmDOB = dtpFromDOB.Text
                    strtoDOB = dtpToDOB.Text
                    strDate &= " DOB : " & strfrmDOB & " To " & strtoDOB & "    "
                Else
                    strDOB = "NO"
                End If
                If ChkDOR.Checked = True Then
                    strDOR = "YES"
                    strfrmDOR = dtpFromDOR.Text
                    strtoDOR = dtpToDOR.Text
                    strDate &= " DOR : " & strfrmDOR & " To " & strtoDOR & "    "
                Else
                    strDOR = "NO"
                End If
                ' strPresentLeft is "YES" only when a specific status is chosen; rbtnPresent
                ' decides Present, and any other non-All choice reads as Left.
                If Not rbtnAll.Checked Then
                    strPresentLeft = "YES"
                    If (rbtnPresent.Checked = True) Then
                        strPLString = " Member Status : Present    "
                    Else
                        strPLString = " Member Status : Left    "
                    End If
                Else
                    strPresentLeft = "NO"
                End If
                ' A combo adds its text to the caption only when its value is neither -9999 nor
                ' -9998. Otherwise its field is set to "", so an empty field means that filter is
                ' not applied.
                If cboMemberType.SelectedValue <> -9999L And cboMemberType.SelectedValue <> -9998L Then
                    strMemtype = cboMemberType.Text
                    strPLString &= " Member Type : " & strMemtype & "    "
                Else
                    strMemtype = ""
                End If
                ' Gender has no special values; the displayed text "All" is what turns the filter
                ' off.
                If cboGender.Text <> "All" Then
                    strGender = cboGender.Text
                    strPLString &= " Gender : " & strGender & "    "
                Else
                    strGender = ""
                End If
                If cboBloodGroup.SelectedValue <> -9999L And cboBloodGroup.SelectedValue <> -9998L Then
                    strBloodGroup = cboBloodGroup.Text
                    strPLString &= " Blood Group : " & strBloodGroup & "    "
                Else
                    strBloodGroup = ""
                End If
                If cboArea.SelectedValue <> -9999L And cboArea.SelectedValue <> -9998L Then
                    strArea = " Area : " & cboArea.Text & "    "
                Else
                    strArea = ""
                End If
                If cboDistrict.SelectedValue <> -9999L And cboDistrict.SelectedValue <> -9998L Then
                    strDistrict = cboDistrict.Text
                    strArea &= " District : " & strDistrict & "    "
                Else
                    strDistrict = ""
                End If
                If (cboReligion.SelectedValue <> -9999L And cboReligion.SelectedValue <> -9998L) Then
                    strReligion = cboReligion.Text
                    strArea &= " Religion : " & strReligion & "    "
                Else
                    strReligion = ""
                End If
                If (cboCaste.SelectedValue <> -9999L And cboCaste.SelectedValue <> -9998L) Then
                    strCaste = cboCaste.Text
                    ' Caste and the third information field are appended without the four-space
                    ' separator the others get, so they end their groups.
                    strArea &= " Caste : " & strCaste
                Else
                    strCaste = ""
                End If
                If (cboMaritalstatus.SelectedValue <> -9999L And cboMaritalstatus.SelectedValue <> -9998L) Then
                    strMartialStatus = " Martial Status : " & cboMaritalstatus.Text & "    "
                Else
                    strMartialStatus = ""
                End If
                ' Each information field takes its caption name from the matching label, so the
                ' caption reads "<label text> : <value>".
                If ddlInformation1.SelectedValue <> -9999L And ddlInformation1.SelectedValue <> -9998L Then
                    strInfoName1 = lblInformation1.Text
                    strInfo1 = ddlInformation1.Text
                    strMartialStatus &= strInfoName1 & " : " & strInfo1 & "    "
                Else
                    strInfoName1 = ""
                    strInfo1 = ""
                End If
                If ddlInformation2.SelectedValue <> -9999L And ddlInformation2.SelectedValue <> -9998L Then
                    strInfoName2 = lblInformation2.Text
                    strInfo2 = ddlInformation2.Text
                    strMartialStatus &= strInfoName2 & " : " & strInfo2 & "    "
                Else
                    strInfoName2 = ""
                    strInfo2 = ""
                End If
                If ddlInformation3.SelectedValue <> -9999L And ddlInformation3.SelectedValue <> -9998L Then
                    strInfoName3 = lblInformation3.Text
                    strInfo3 = ddlInformation3.Text
                    strMartialStatus &= strInfoName3 & " : " & strInfo3
                Else
                    strInfoName3 = ""
                    strInfo3 = ""
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Reloads cboCaste to follow the chosen religion, then handles the religion filter itself
    ''' under a flagload guard.
    ''' </summary>
    Private Sub cboReligion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReligion.SelectedIndexChanged
        Try
            ' The caste list is not reloaded when religion is at -9998. At -9999 it loads every
            ' CasteMaster row; any other value restricts it to that ReligionId, with the value
            ' passed through strSQL.
            If cboReligion.SelectedValue <> -9998L Then
                If cboReligion.SelectedValue <> -9999L Then
                    ucbofillAdvanced("CasteId", "Caste", "CasteMaster" & " WHERE ReligionId=" & strSQL(cboReligion.SelectedValue), cboCaste, conMember, True, True, False, False, "''", "Asc")
                Else
                    ucbofillAdvanced("CasteId", "Caste", "CasteMaster", cboCaste, conMember, True, True, False, False, "''", "Asc")
                End If
            End If
            ' Caste is reset to -9999 after every religion change, including the -9998 case, so an
            ' old caste choice never outlives its religion.
            cboCaste.SelectedValue = -9999L
            If flagload = 1 Then
                ' flagload stays at 0 while the panel or grid is updated, so selection events
                ' raised by that work return early in the other flagload-guarded handlers. It is
                ' set back to 1 at the end.
                flagload = 0
                ctrl = cboReligion
                If cboReligion.SelectedValue = -9998L Then
                    listCheck(clscustomarray.Religion, cboReligion)
                    showSelectCustom(cboReligion)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.Religion
                    ' Unlike the other combos, religion moves focus into the custom list when the
                    ' panel opens.
                    Me.lstCustom.Focus()
                Else
                    ' Any other religion value drops the stored custom ids and the stored Religion
                    ' entries, then refreshes the grid.
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    pnlCustom.Visible = False
                    contentDelete(clscustomarray.Religion)
                    refreshGrid()
                End If
                flagload = 1
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Keyboard handling is passed to nextControlOnKeyDownMemberReport together with the form.
    ''' </summary>
    Private Sub frmMemberShipReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDownMemberReport(e, Me)
    End Sub

#End Region

#Region "Check box at from and to date"
    ''' <summary>
    ''' The handler acts only when the checkbox itself has focus, so changes made while focus is
    ''' elsewhere, such as from code, skip the picker toggle and grid refresh.
    ''' </summary>
    Private Sub ChkDOJ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDOJ.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "ChkDOJ" Then
                ' Unchecking only disables the pickers. strDOJ goes back to "NO" only in
                ' btnView_Click.
                If ChkDOJ.Checked = False Then
                    uEnableControls(False, dtpFromDOJ, dtpToDOJ)
                Else
                    uEnableControls(True, dtpFromDOJ, dtpToDOJ)
                    strDOJ = "YES"
                End If
                refreshGrid()
            End If
        End If
    End Sub

    Private Sub ChkDOB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDOB.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "ChkDOB" Then
                If ChkDOB.Checked = False Then
                    uEnableControls(False, dtpFromDOB, dtpToDOB)
                Else
                    uEnableControls(True, dtpFromDOB, dtpToDOB)
                    strDOB = "YES"
                End If
                refreshGrid()
            End If
        End If
    End Sub

    Private Sub ChkDOR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkDOR.CheckedChanged
        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "ChkDOR" Then
                If ChkDOR.Checked = False Then
                    uEnableControls(False, dtpFromDOR, dtpToDOR)
                Else
                    uEnableControls(True, dtpFromDOR, dtpToDOR)
                    strDOR = "YES"
                End If
                refreshGrid()
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Toggling this box reinitialises the grid layout without calling fillGrid, under the same
    ''' focus check as the date boxes.
    ''' </summary>
    Private Sub chkResponsibilty_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResponsibilty.CheckedChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "chkResponsibilty" Then
                    initGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Shared pattern for Area, District, Caste, Marital status, Information 1 to 3, Member type
    ''' and Blood group: ctrl records which combo the panel serves, and cmbString names the
    ''' clscustomarray category that panel picks are stored under.
    ''' </summary>
    Private Sub cboArea_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboArea.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboArea
                ' Any value other than -9998 ends custom selection: arrayId is cleared in place if
                ' it exists, stored Area entries are deleted, the grid is refreshed and the panel
                ' hidden.
                If cboArea.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.Area)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Area, cboArea)
                    showSelectCustom(cboArea)
                    ' The inner list is sized 2 narrower than pnlCustom and 1 wider than
                    ' pnlCustom1. This combo group uses 199/201/198, marital status and
                    ' information fields use 190/192/189, and member type uses 214/216/213.
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.Area
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboDistrict_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDistrict.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboDistrict
                If cboDistrict.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.District)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.District, cboDistrict)
                    showSelectCustom(cboDistrict)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.District
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboCaste_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCaste.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboCaste
                ' The test is written the other way round from the sibling handlers, but it
                ' branches the same way: -9998 opens the panel and anything else clears Caste.
                If (cboCaste.SelectedValue = -9998L) Then
                    listCheck(clscustomarray.Caste, cboCaste)
                    showSelectCustom(cboCaste)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.Caste
                Else
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    pnlCustom.Visible = False
                    contentDelete(clscustomarray.Caste)
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboMaritalstatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMaritalstatus.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboMaritalstatus
                If cboMaritalstatus.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.MaritalStatus)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.MaritalStatus, cboMaritalstatus)
                    showSelectCustom(cboMaritalstatus)
                    lstCustom.Width = 190
                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.MaritalStatus
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub ddlInformation1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlInformation1.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = ddlInformation1
                If ddlInformation1.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.Information1)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Information1, ddlInformation1)
                    showSelectCustom(ddlInformation1)
                    lstCustom.Width = 190
                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.Information1
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub ddlInformation2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlInformation2.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = ddlInformation2
                If ddlInformation2.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.Information2)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Information2, ddlInformation2)
                    showSelectCustom(ddlInformation2)
                    lstCustom.Width = 190
                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.Information2
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub ddlInformation3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlInformation3.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = ddlInformation3
                If ddlInformation3.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.Information3)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Information3, ddlInformation3)
                    showSelectCustom(ddlInformation3)
                    lstCustom.Width = 190
                    pnlCustom.Width = 192
                    pnlCustom1.Width = 189
                    cmbString = clscustomarray.Information3
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboMemberType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMemberType.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboMemberType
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

    ''' <summary>
    ''' Gender has no custom panel; a change made while cboGender has focus just refreshes the grid.
    ''' </summary>
    Private Sub cboGender_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGender.SelectedIndexChanged
        Try
            If Not IsNothing(Me.ActiveControl) Then
                If Me.ActiveControl.Name = "cboGender" Then
                    refreshGrid()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboBloodGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBloodGroup.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cboBloodGroup
                If cboBloodGroup.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.BloodGroup)
                    refreshGrid()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.BloodGroup, cboBloodGroup)
                    showSelectCustom(cboBloodGroup)
                    lstCustom.Width = 199
                    pnlCustom.Width = 201
                    pnlCustom1.Width = 198
                    cmbString = clscustomarray.BloodGroup
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a log directory from the startup path and logType, creating it if missing, and opens
    ''' a text file named from the current time for appending. logType is joined to the path with no
    ''' separator, so it needs its own leading backslash to name a subfolder.
    ''' </summary>
    Private Function OpenLogFile(ByVal logType As String) As System.IO.StreamWriter
        OpenLogFile = Nothing
        Dim logFileDirectory = Application.StartupPath & logType
        If Not System.IO.Directory.Exists(logFileDirectory) Then
            System.IO.Directory.CreateDirectory(logFileDirectory)
        End If
        Dim logDay As String
        Dim logMonth As String
        Dim logYear As String
        Dim logHour As String
        Dim logMinute As String
        Dim logSecond As String
        logDay = CType(Date.Now.Date.Day, String)
        logMonth = CType(Date.Now.Date.Month, String)
        logYear = CType(Date.Now.Date.Year, String)
        logHour = CType(Date.Now.Hour, String)
        logMinute = CType(Date.Now.Minute, String)
        logSecond = CType(Date.Now.Second, String)
        ' The name follows year_month_day_hour_minute_second. Every part after the year goes
        ' through SetToLength with width 2, fill "0" and side "Left", and each part is read from a
        ' separate Date.Now call.
        Dim logFileName As String = logYear & "_" & SetToLength(logMonth, 2, "0", "Left") & "_" & SetToLength(logDay, 2, "0", "Left") & "_" & SetToLength(logHour, 2, "0", "Left") & "_" & SetToLength(logMinute, 2, "0", "Left") & "_" & SetToLength(logSecond, 2, "0", "Left")
        ' File.AppendText creates the file or appends to an existing one. The returned
        ' StreamWriter belongs to the caller, who must close it.
        OpenLogFile = System.IO.File.AppendText(logFileDirectory & "\" & logFileName & ".txt")
    End Function

    ''' <summary>
    ''' Sends one message through an HTTP GET to a mail gateway and reports success by scanning the
    ''' response text. Network or HTTP errors from DownloadString are not caught here and reach the
    ''' caller.
    ''' </summary>
    Private Function SendMsgToMail(ByVal emailId As String, ByVal message As String) As Boolean
        Dim From As String
        Dim MyFile As String
        ' The sender address is read from the USER_EMAIL_ID parameter through conMember.
        From = getParams("USER_EMAIL_ID", conMember, Nothing)
        ' Recipient, message and sender are each escaped with Uri.EscapeDataString so that
        ' characters such as & or spaces cannot break the query string. The subject is fixed.
        MyFile = "http://mailgateway.example/mailgeneral.php?To=" & Uri.EscapeDataString(emailId) & "&Subject=Membership&Message=" & Uri.EscapeDataString(message) & "&From=" & Uri.EscapeDataString(From)
        Dim webClient As New System.Net.WebClient
        Dim strContent As String
        strContent = webClient.DownloadString(MyFile)
        ' Success means the trimmed response contains "Message has been sent", compared without
        ' regard to case. Any other reply, including an empty one, returns False.
        If InStr(1, Trim(strContent), "Message has been sent", CompareMethod.Text) > 0 Then
            SendMsgToMail = True
        Else
            SendMsgToMail = False
        End If
    End Function

    ''' <summary>
    ''' Writes one report line for an email attempt to the given writer through saveSMSFile.
    ''' </summary>
    Private Sub setTextTOFileEmail(ByVal w As System.IO.StreamWriter, ByVal email As String, ByVal strname As String, ByVal strmsgStatus As String, ByVal strmsg As String)
        Dim wTextLine As String
        ' Columns are built with SetToLength using spaces and "Right". Email, name and message are
        ' given widths of their own length plus 10, 5 and 10, and status a width of 15. A
        ' 12-character email therefore gets width 22, so columns line up only for the fixed-width
        ' status.
        wTextLine = SetToLength(email, Len(email) + 10, " ", "Right") & _
        SetToLength(strname, Len(strname) + 5, " ", "Right") & _
        SetToLength(strmsgStatus, 15, " ", "Right") & _
        SetToLength(strmsg, Len(strmsg) + 10, " ", "Right")
        saveSMSFile(wTextLine, w)
    End Sub

    ''' <summary>
    ''' init() must finish before flagload becomes 1. If init throws, flagload is not set here and
    ''' the flagload-guarded combo handlers keep returning early.
    ''' </summary>
    Private Sub frmMemberShipReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            flagload = 1
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
