Imports System.Data.SqlClient
Imports System.IO
Partial Public Class frmOrganizationReport
    Inherits Form

#Region "Fill Grid"
    Private Sub fillGrid()

        Dim query As String
        Dim dbCom As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim row(50) As String
        Dim tContact As Integer = 0, tPostOnly As Integer = 0, tConPost As Integer = 0
        Dim statusId As String

        ' The grid is emptied down to one blank row. The fill loop below reuses that row for the
        ' first result and appends a row only when the index reaches the current row count.
        With dgvMember
            .Rows.Clear()
            .Rows.Add()
        End With
        AreaList.Clear()
        DistrictList.Clear()
        Information1List.Clear()
        Information2List.Clear()
        Information3List.Clear()
        MemberTypeList.Clear()

        Dim Cond As String
        Dim k As Integer
        ' The date range fields are reset on every run, so a range from an earlier run does not
        ' carry over when its checkbox is now unchecked.
        FromDOJ = ""
        ToDOJ = ""
        FromDOR = ""
        ToDOR = ""
        Dim ix As Integer
        ' SelectedValue -9999 and -9998 both mean the combo applies no filter. Any other value
        ' adds an AND clause on the matching Member column and makes the combo's text the single
        ' entry of its list; the same pattern repeats for the next five combos.
        If cboArea.SelectedValue <> -9999 And cboArea.SelectedValue <> -9998 Then
            Cond = Cond & " AND Member.AreaId =" & strSQL(cboArea.SelectedValue)
            AreaList.Clear()
            AreaList.Add(cboArea.Text)
        End If
        If cboDistrict.SelectedValue <> -9999 And cboDistrict.SelectedValue <> -9998 Then
            Cond = Cond & " AND Member.DistrictId =" & strSQL(cboDistrict.SelectedValue)
            DistrictList.Clear()
            DistrictList.Add(cboDistrict.Text)
        End If
        If ddlInformation1.SelectedValue <> -9999 And ddlInformation1.SelectedValue <> -9998 Then
            Cond = Cond & " AND Member.Information1Id =" & strSQL(ddlInformation1.SelectedValue)
            Information1List.Clear()
            Information1List.Add(ddlInformation1.Text)
        End If
        If ddlInformation2.SelectedValue <> -9999 And ddlInformation2.SelectedValue <> -9998 Then
            Cond = Cond & " AND Member.Information2Id =" & strSQL(ddlInformation2.SelectedValue)
            Information2List.Clear()
            Information2List.Add(ddlInformation2.Text)
        End If
        If ddlInformation3.SelectedValue <> -9999 And ddlInformation3.SelectedValue <> -9998 Then
            Cond = Cond & " AND Member.Information3Id =" & strSQL(ddlInformation3.SelectedValue)
            Information3List.Clear()
            Information3List.Add(ddlInformation3.Text)
        End If
        If cboMemberType.SelectedValue <> -9999 And cboMemberType.SelectedValue <> -9998 Then
            Cond = Cond & " AND Member.MemberTypeId=" & strSQL(cboMemberType.SelectedValue)
            MemberTypeList.Clear()
            MemberTypeList.Add(cboMemberType.Text)
        End If

        If ChkDOJ.Checked = True Then
            Cond = Cond & " AND DOJ BETWEEN " & sqlDate(dtpFromDOJ.Value, True) & " AND " & sqlDate(dtpToDOJ.Value, True)
            FromDOJ = sqlDate(dtpFromDOJ.Value, False)
            ToDOJ = sqlDate(dtpToDOJ.Value, False)
        End If
        If ChkDOR.Checked = True Then
            Cond = Cond & " AND DOR BETWEEN " & sqlDate(dtpFromDOR.Value, True) & " AND " & sqlDate(dtpToDOR.Value, True)
            FromDOR = sqlDate(dtpFromDOR.Value, False)
            ToDOR = sqlDate(dtpToDOR.Value, False)
        End If
        ' "All" adds no clause, so present and departed members both qualify.
        If rbtnAll.Checked = True Then
        End If
        ' "Present" and "Left" are exact complements: present needs both DOR and ReleavingReasonId
        ' to be null, while left needs either one to be set.
        If rbtnPresent.Checked = True Then
            Cond = Cond & " AND (DOR IS  NULL AND ReleavingReasonId IS  NULL)"
        End If
        If rbtnLeft.Checked = True Then
            Cond = Cond & " AND (DOR IS NOT NULL OR ReleavingReasonId IS NOT NULL)"
        End If


        ' Each dsCustom row holds a field name in column 0 and a condition fragment in column 1.
        ' The fragment is always appended to Cond after "Member.". For the six field names handled
        ' below, the same fragment is also run against that field's master table, and column 1 of
        ' every matching master row replaces the list. Other names only add the condition. If the
        ' master lookup finds nothing, the list keeps what the combo step put there.
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For ix = 0 To dsCustom.Tables(0).Rows.Count - 1
                Cond = Cond & " AND Member." & dsCustom.Tables(0).Rows(ix).Item(1)
                Select Case dsCustom.Tables(0).Rows(ix).Item(0)

                    Case "AreaId"
                        query = "SELECT * FROM AreaMaster where " & dsCustom.Tables(0).Rows(ix).Item(1)
                        dbCom = New SqlClient.SqlCommand(query, conMember)
                        da = New SqlClient.SqlDataAdapter(dbCom)
                        ' dtMember is reused here for master lookups. This is safe only because
                        ' the main member query below replaces it afterwards; moving the lookups
                        ' after that query would overwrite the report data.
                        dtMember = New DataTable
                        da.Fill(dtMember)
                        If dtMember.Rows.Count > 0 Then
                            AreaList.Clear()
                            For i = 0 To dtMember.Rows.Count - 1
                                AreaList.Add(dtMember.Rows(i).Item(1))
                            Next
                        End If
                    Case "DistrictId"

                        query = "SELECT * FROM DistrictMaster where " & dsCustom.Tables(0).Rows(ix).Item(1)
                        dbCom = New SqlClient.SqlCommand(query, conMember)
                        da = New SqlClient.SqlDataAdapter(dbCom)
                        dtMember = New DataTable
                        da.Fill(dtMember)
                        If dtMember.Rows.Count > 0 Then
                            DistrictList.Clear()
                            For i = 0 To dtMember.Rows.Count - 1
                                DistrictList.Add(dtMember.Rows(i).Item(1))
                            Next
                        End If
                    Case "MemberTypeId"
                        query = "SELECT * FROM MemberTypeMaster where " & dsCustom.Tables(0).Rows(ix).Item(1)
                        dbCom = New SqlClient.SqlCommand(query, conMember)
                        da = New SqlClient.SqlDataAdapter(dbCom)
                        dtMember = New DataTable
                        da.Fill(dtMember)
                        If dtMember.Rows.Count > 0 Then
                            MemberTypeList.Clear()
                            For i = 0 To dtMember.Rows.Count - 1
                                MemberTypeList.Add(dtMember.Rows(i).Item(1))
                            Next
                        End If

                        'Information1Master 
                    Case "Information1Id"
                        query = "SELECT * FROM Information1Master where " & dsCustom.Tables(0).Rows(ix).Item(1)
                        dbCom = New SqlClient.SqlCommand(query, conMember)
                        da = New SqlClient.SqlDataAdapter(dbCom)
                        dtMember = New DataTable
                        da.Fill(dtMember)
                        If dtMember.Rows.Count > 0 Then
                            Information1List.Clear()
                            For i = 0 To dtMember.Rows.Count - 1
                                Information1List.Add(dtMember.Rows(i).Item(1))
                            Next
                        End If
                    Case "Information2Id"
                        query = "SELECT * FROM Information2Master where " & dsCustom.Tables(0).Rows(ix).Item(1)
                        dbCom = New SqlClient.SqlCommand(query, conMember)
                        da = New SqlClient.SqlDataAdapter(dbCom)
                        dtMember = New DataTable
                        da.Fill(dtMember)
                        If dtMember.Rows.Count > 0 Then
                            Information2List.Clear()
                            For i = 0 To dtMember.Rows.Count - 1
                                Information2List.Add(dtMember.Rows(i).Item(1))
                            Next
                        End If
                    Case "Information3Id"
                        query = "SELECT * FROM Information3Master where " & dsCustom.Tables(0).Rows(ix).Item(1)
                        dbCom = New SqlClient.SqlCommand(query, conMember)
                        da = New SqlClient.SqlDataAdapter(dbCom)
                        dtMember = New DataTable
                        da.Fill(dtMember)
                        If dtMember.Rows.Count > 0 Then
                            Information3List.Clear()
                            For i = 0 To dtMember.Rows.Count - 1
                                Information3List.Add(dtMember.Rows(i).Item(1))
                            Next
                        End If
                End Select
            Next

        End If

        ' Cond always begins with " AND", so it can follow the type test directly; with no filters
        ' the WHERE is just TypeOfMember='O'. The left joins keep members with no preferred
        ' contact or email, leaving MobNo or EmailId null for them. Results are sorted by
        ' MemberName.
        query = "SELECT  Member.MemberId,MemberName,MembershipNo,PermanentAdress AS Address,MobNo,EmailId,Information4,Information5,Information6 " & _
            "FROM Member Left OUTER JOIN MemberContacts on (MemberContacts.MemberId=Member.MemberId and PreferedContact='Y') " & _
            "LEFT OUTER JOIN AreaMaster ON AreaMaster.AreaId =Member.AreaId  " & _
            "LEFT OUTER JOIN  DistrictMaster ON DistrictMaster.DistrictId =Member.DistrictId  " & _
            "LEFT OUTER JOIN Information1Master ON Information1Master.Information1Id =Member.Information1Id  " & _
            "LEFT OUTER JOIN Information2Master ON Information2Master.Information2Id =Member.Information2Id  " & _
            "LEFT OUTER JOIN Information3Master ON Information3Master.Information3Id =Member.Information3Id   " & _
            "LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId " & _
            "LEFT OUTER JOIN MemberEmail ON (MemberEmail.MemberId=Member.MemberId and PrefredId='Y') " & _
            "WHERE TypeOfMember='O'" & Cond & " ORDER BY MemberName"

        dbCom = New SqlClient.SqlCommand(query, conMember)
        da = New SqlClient.SqlDataAdapter(dbCom)
        dtMember = New DataTable
        da.Fill(dtMember)

        ' With no rows the grid is reset through refreshGrid. Otherwise the selection checkbox
        ' column 0 and chkSelectAll are hidden when smsOption is "New" and shown for any other
        ' value.
        If dtMember.Rows.Count = 0 Then

            refreshGrid()
        Else
            dgvMember.CurrentCell.Selected = False
            If smsOption = "New" Then
                dgvMember.Columns(0).Visible = False
                chkSelectAll.Visible = False
            Else
                dgvMember.Columns(0).Visible = True
                chkSelectAll.Visible = True
            End If

        End If
        ' The cell mapping is fixed: cell 1 holds MemberId and cell 2 a 1-based serial number, and
        ' cells 3 to 10 hold name, number, Information4-6, address, mobile and email. Cell 0 is
        ' not written. Example: 3 result rows on the one-row grid add rows at i=1 and i=2.
        With dgvMember
            If dtMember.Rows.Count > 0 Then
                For i = 0 To dtMember.Rows.Count - 1
                    If i >= .Rows.Count Then .Rows.Add()
                    .Rows(i).Cells(2).Value = i + 1
                    .Rows(i).Cells(1).Value = dtMember.Rows(i).Item("MemberId")
                    .Rows(i).Cells(3).Value = dtMember.Rows(i).Item("MemberName")
                    .Rows(i).Cells(4).Value = dtMember.Rows(i).Item("MembershipNo")


                    .Rows(i).Cells(5).Value = dtMember.Rows(i).Item("Information4")
                    .Rows(i).Cells(6).Value = dtMember.Rows(i).Item("Information5")
                    .Rows(i).Cells(7).Value = dtMember.Rows(i).Item("Information6")
                    .Rows(i).Cells(8).Value = dtMember.Rows(i).Item("Address")
                    .Rows(i).Cells(9).Value = dtMember.Rows(i).Item("MobNo")
                    .Rows(i).Cells(10).Value = dtMember.Rows(i).Item("EmailId")

                Next
            Else

                ' Reached only when the query returned nothing, after refreshGrid has already run
                ' above.
                uMsgE("No Data for Specified Condition")
            End If


        End With
    End Sub

#End Region

#Region "sms button"
    ''' <summary>
    ''' Runs three checks in order and returns False at the first failure. The checks are non-blank
    ''' text, an active provider, and the result of showSMSBalance. A whitespace-only message is
    ''' cleared before focus returns to the box. The function has no As clause, so its Boolean
    ''' result is returned as Object.
    ''' </summary>
    Private Function isSendable()
        If String.IsNullOrWhiteSpace(Trim(rtxtSMS.Text)) Then
            rtxtSMS.Clear()
            uMsgE("Enter message to send ")
            rtxtSMS.Focus()
            Return False
        End If


        ' A provider id equal to Nothing counts as having no active provider.
        If clsSMSPack.setProviderId = Nothing Then
            uMsgE("There is no active provider")
            Return False
        End If

        If Not clsSMSPack.showSMSBalance() Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds the personalised text for every dtmembSMS row in order, writing each result into that
    ''' row. rtxtSMS is left showing the last member's message.
    ''' </summary>
    Private Sub contentFill()

        Dim i As Integer
        For i = 0 To dtmembSMS.Rows.Count - 1
            fillSMS(i, dtmembSMS)
        Next
    End Sub
#End Region

#Region "Log file"

    ''' <summary>
    ''' Open log file for the log Type specified
    ''' </summary>
    ''' <param name="logType">Type of log file
    ''' </param>

    Private Function OpenLogFile(ByVal logType As String) As StreamWriter
        'Logs
        Dim strFilePath As String
        Dim dirInfo As DirectoryInfo
        ' logType is joined to the startup path with no separator, so the caller must pass a
        ' leading backslash. Passing "\LogSMS" gives the same folder as the parameterless
        ' overload.
        strFilePath = Application.StartupPath + logType

        If Not Directory.Exists(strFilePath) Then
            dirInfo = Directory.CreateDirectory(strFilePath)
        End If
        Dim strLDay, strLMonth, strLYear, strLHour, strLMinute, strLSecond As String
        Dim strLSFileName As String

        strLDay = Date.Now.Date.Day
        strLMonth = Date.Now.Date.Month
        strLYear = Date.Now.Date.Year
        strLHour = Date.Now.Hour
        strLMinute = Date.Now.Minute
        strLSecond = Date.Now.Second
        ' The file name has the form year_MM_DD_hh_mm_ss, and every part after the year is
        ' zero-padded to two digits, so month 3 becomes "03". Two opens within the same second
        ' resolve to one file, and AppendText then adds to it instead of replacing it. The caller
        ' owns the returned writer and must close it.
        strLSFileName = strLYear & "_" & SetToLength(strLMonth, 2, "0", "Left") & "_" & SetToLength(strLDay, 2, "0", "Left") & "_" & SetToLength(strLHour, 2, "0", "Left") & "_" & SetToLength(strLMinute, 2, "0", "Left") & "_" & SetToLength(strLSecond, 2, "0", "Left")

        OpenLogFile = File.AppendText(strFilePath + "\" & strLSFileName & ".txt")

    End Function

    ''' <summary>
    ''' ds.Tables(0) is a placeholder table: the Code column holds the placeholder text and Code1
    ''' receives this member's value. The first 15 columns of row idx are copied position by
    ''' position into ds rows 0-14, so both tables must have at least 15 entries in matching order.
    ''' Null values become a single space.
    ''' </summary>
    Private Sub fillSMS(ByVal idx As Integer, ByVal dtmemb As DataTable)
        ' Fresh copies of startStr and endStr are taken on each call, so one member's substituted
        ' values never leak into the next member's message.
        fStr = startStr
        eStr = endStr
        Dim i As Integer

        For i = 0 To 14
            If IsDBNull(dtmemb.Rows(idx).Item(i)) Then
                ds.Tables(0).Rows(i).Item("Code1") = " "
            Else
                ds.Tables(0).Rows(i).Item("Code1") = dtmemb.Rows(idx).Item(i)
            End If
        Next

        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' ds rows 0-14 always have Code1 set by the loop above, so the branch that blanks a
            ' placeholder only applies to ds rows past index 14 whose Code1 is null.
            If Not IsDBNull(ds.Tables(0).Rows(i).Item("Code1")) Then
                ds.Tables(0).Rows(i).Item("Code").ToString()
                ds.Tables(0).Rows(i).Item("Code1").ToString()
                fStr = Replace(fStr, ds.Tables(0).Rows(i).Item("Code").ToString, ds.Tables(0).Rows(i).Item("Code1").ToString)
                eStr = Replace(eStr, ds.Tables(0).Rows(i).Item("Code").ToString, ds.Tables(0).Rows(i).Item("Code1").ToString)
                ' The message is rebuilt on every pass; only the text after the last placeholder
                ' has been replaced is used. The result is the start text, strReplace and the end
                ' text, joined by spaces.
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
            Else
                fStr = Replace(fStr, ds.Tables(0).Rows(i).Item("Code").ToString, "")
                eStr = Replace(eStr, ds.Tables(0).Rows(i).Item("Code").ToString, "")
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
            End If
        Next
        rtxtSMS.Text = Trim(rtxtSMS.Text)
        If Trim(rtxtSMS.Text) = "" Then
            rtxtSMS.Clear()
        End If
        dtmemb.Rows(idx).Item("SMS") = Trim(rtxtSMS.Text)
        ' MsgLen is the final text length minus the length of rtxtSMSContent's text. MsgCount is
        ' updated only when it already holds a value: segments times MobCount, so 2 segments for 3
        ' mobiles gives 6.
        dtmemb.Rows(idx).Item("MsgLen") = rtxtSMS.Text.Length - rtxtSMSContent.Text.Length
        If Not IsDBNull(dtmemb.Rows(idx).Item("MsgCount")) Then
            dtmemb.Rows(idx).Item("MsgCount") = (msgcount() * dtmemb.Rows(idx).Item("MobCount"))
        End If

        lblSMSCount.Text = msgcount()
    End Sub

    ''' <summary>
    ''' Returns the number of SMS parts as the ceiling of the text length over the part size. The
    ''' size is oneSMSLen, or segSMSLen once the text exceeds oneSMSLen. Example with limits 160 and
    ''' 153: 200 characters give 200/153 ≈ 1.31, qty becomes 1, and since 1.31 &gt; 1 the result is
    ''' 2. Empty text, or a size of zero or less, gives 0.
    ''' </summary>
    Private Function msgcount()
        Dim sLen As Integer = clsSMSPack.oneSMSLen
        If Len(rtxtSMS.Text) > clsSMSPack.oneSMSLen Then
            sLen = clsSMSPack.segSMSLen
        End If
        Dim qty As Integer = 0
        Dim fQty As Double = 0
        ' Side effect: the label is set to 0 here, and callers such as fillSMS overwrite it with
        ' the returned count.
        lblSMSCount.Text = 0
        If sLen > 0 Then
            fQty = rtxtSMS.Text.Length / sLen
            ' Assigning the Double to an Integer rounds it rather than truncating. The test below
            ' still gives the ceiling: 1.6 rounds to 2 and is returned as 2, while 2.5 rounds to 2
            ' and becomes 3.
            qty = fQty
            If fQty > qty Then
                Return qty + 1
            Else
                Return qty
            End If
        Else
            Return qty
        End If
    End Function

    ''' <summary>
    ''' Same naming scheme as the overload above, but always writes under the LogSMS subfolder of
    ''' the startup path.
    ''' </summary>
    Private Function OpenLogFile() As StreamWriter
        'Logs
        Dim strFilePath As String
        Dim dirInfo As DirectoryInfo
        strFilePath = Application.StartupPath
        strFilePath = strFilePath + "\LogSMS"

        If Not Directory.Exists(strFilePath) Then
            dirInfo = Directory.CreateDirectory(strFilePath)
        End If
        Dim strLDay, strLMonth, strLYear, strLHour, strLMinute, strLSecond As String
        Dim strLSFileName As String

        strLDay = Date.Now.Date.Day
        strLMonth = Date.Now.Date.Month
        strLYear = Date.Now.Date.Year
        strLHour = Date.Now.Hour
        strLMinute = Date.Now.Minute
        strLSecond = Date.Now.Second
        strLSFileName = strLYear & "_" & SetToLength(strLMonth, 2, "0", "Left") & "_" & SetToLength(strLDay, 2, "0", "Left") & "_" & SetToLength(strLHour, 2, "0", "Left") & "_" & SetToLength(strLMinute, 2, "0", "Left") & "_" & SetToLength(strLSecond, 2, "0", "Left")

        OpenLogFile = File.AppendText(strFilePath + "\" & strLSFileName & ".txt")

    End Function
    ''' <summary>
    ''' Pads strMsg with strFill up to maxLen, on the right for "Right" and on the left for any
    ''' other value, so "7" becomes "07". Text already at maxLen gets a zero count and stays
    ''' unchanged. A longer text gives StrDup a negative count, which raises ArgumentException.
    ''' </summary>
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, ByVal strPos As String) As String
        If strPos = "Right" Then
            strMsg = strMsg & StrDup(maxLen - strMsg.Length, strFill)
        Else
            strMsg = StrDup(maxLen - strMsg.Length, strFill) & strMsg
        End If
        Return strMsg
    End Function
#End Region

    ''' <summary>
    ''' Leaves SMS mode: hides the send tab, clears the mobile and mail flags, resets the tab, and
    ''' re-enables the grid and the filter and action controls. The cursor is restored on both the
    ''' normal and the error path.
    ''' </summary>
    Private Sub btnSendCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendCancel.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            tbSendSms.Visible = False
            mobFlag = False
            mailFlag = False
            smsTabRefresh()
            dgvMember.Enabled = True
            uEnableControls(True, rbtnAll, rbtnPresent, rbtnLeft, ChkDOJ, ChkDOR, rbtnPresent, cboArea, cboDistrict, cboMemberType, ddlInformation1, ddlInformation2, ddlInformation3, btnView, btnPrint, btnRefresh, btnClose)
            Me.Cursor = Cursors.Default
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            errorTrap(exp.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions from moving to the next contact are reported through errorTrap instead of
    ''' propagating out of the handler.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            nextContact()
        Catch exp As Exception

            errorTrap(exp.Message, "Item")

        End Try

    End Sub
    ''' <summary>
    ''' Mirror of btnNext_Click for moving to the previous contact.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Try
            prevContact()
        Catch exp As Exception

            errorTrap(exp.Message, "Item")

        End Try

    End Sub

    ''' <summary>
    ''' Sends each prepared row when sendSMS is set. The mobile number is checked with or without a
    ''' country code according to includeCode; only the with-code branch records an invalid number
    ''' in mobFlag. Rows with a valid number and non-empty SMS text are sent. Each attempt,
    ''' successful or not, is logged through setTextTOFile to writer w, and lblSendTo counts the
    ''' successful sends.
    ''' </summary>
    Private Sub sendMsg()
        Dim mob As Boolean
        Dim regMsg As String = ""
        If sendSMS Then
            lblSendTo.Text = 0
            For i = 0 To dtmembSMS.Rows.Count - 1
                If clsSMSPack.includeCode = "Y" Then
                    If Not IsDBNull(dtmembSMS.Rows(i).Item("MobNo")) Then
                        mob = checkMobileCodeValid(dtmembSMS.Rows(i).Item("MobNo"))
                    Else
                        mob = False
                    End If
                    If mob = False Then mobFlag = True
                Else
                    If Not IsDBNull(dtmembSMS.Rows(i).Item("MobNo")) Then
                        mob = checkMobileValid(dtmembSMS.Rows(i).Item("MobNo"))
                    Else
                        mob = False
                    End If
                End If
                If mob = True And dtmembSMS.Rows(i).Item("SMS") <> "" Then
                    ' msgSend is not reset here, so it carries whatever total the caller left in
                    ' it. Parts are counted before the send result is known, so failed sends still
                    ' use up balance. Example: msgSend 8, MsgCount 3 and smsBal 10 give 11 > 10,
                    ' and the whole loop stops, even if later rows need fewer parts.
                    If msgSend + dtmembSMS.Rows(i).Item("MsgCount") > clsSMSPack.smsBal Then
                        Exit For
                    End If
                    msgSend = msgSend + dtmembSMS.Rows(i).Item("MsgCount")
                    If clsSMSPack.sendSMSGeneral(dtmembSMS.Rows(i).Item("MobNo"), dtmembSMS.Rows(i).Item("SMS"), "") = True Then
                        regMsg = "Send"
                        lblSendTo.Text = lblSendTo.Text + 1
                    Else
                        regMsg = "Not send"
                    End If
                    setTextTOFile(w, dtmembSMS.Rows(i).Item("MobNo"), dtmembSMS.Rows(i).Item("Name"), regMsg, dtmembSMS.Rows(i).Item("SMS"))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Email counterpart of isSendable: requires non-blank message text, stored USER_EMAIL_ID and
    ''' EMAIL_VALIDATION_CODE parameters, and a working internet connection, returning False at the
    ''' first check that fails.
    ''' </summary>
    Public Function ValidSendEmail() As Boolean
        If String.IsNullOrWhiteSpace(Trim(rtxtSMS.Text)) Then
            rtxtSMS.Clear()
            uMsgE("Enter message to send ")
            rtxtSMS.Focus()
            ValidSendEmail = False
            Exit Function
        End If
        If getParams("USER_EMAIL_ID", conMember, Nothing) = "" Or getParams("EMAIL_VALIDATION_CODE", conMember, Nothing) = "" Then
            uMsgE("Validation of Email Id not done")
            ValidSendEmail = False
            Exit Function
        End If

        If clsSMSPack.CheckInternetConnection() = False Then
            ValidSendEmail = False
            Exit Function
        End If
        ValidSendEmail = True
    End Function


End Class
