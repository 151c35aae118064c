' Builds member due notices from stored message formats and sends them by email, writing a padded
' line per attempt to a log file. fillSMSChange and retriveDatas split a format's detail rows into
' three pieces: a prefix template in startStr, a fixed middle text in strReplace and a suffix
' template in endStr, with the templates holding placeholders such as {MemberName}. fillSMSDetails
' fills the shared table dtSMS with one row per member and fee. fillSMS then substitutes that
' row's values into copies of the templates, using the lookup table that dsColAdd builds in ds.
' The templates, dtSMS and ds are form-level state, so dtSMSColAdd and dsColAdd must run before
' rows are filled, and fillSMSChange must run before fillSMS.
Imports System.Data.SqlClient
Imports System.Data
Imports System.IO


Imports System.Management
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net


Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class rptDueListSummary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every checked item into chkSelectedContents and unchecks it in the source list. The
    ''' source keeps its items, so adding the same item again produces a duplicate in the selected
    ''' list.
    ''' </summary>
    Private Sub addContents()
        If chkContents.Items.Count = 0 Then
            Exit Sub
        Else
            For i As Integer = 0 To (chkContents.Items.Count - 1)
                If chkContents.GetItemChecked(i) = True Then
                    chkSelectedContents.Items.Add(chkContents.Items(i))
                    chkContents.SetItemChecked(i, False)
                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Fails with a message when isValidSelected reports nothing chosen in chkSelectedContents.
    ''' </summary>
    Private Function isValidRemove() As Boolean
        If isValidSelected(chkSelectedContents) = False Then
            uMsgE("Select Contents")
            Return False
        End If
        Return True
    End Function
    Private Sub removeContents()
        If chkSelectedContents.Items.Count = 0 Then
            Exit Sub
        Else
            Dim i As Integer
            ' The index advances only when an item stays, because removing item i shifts the next
            ' item into slot i. Example: with A and B checked and C unchecked, i=0 removes A, then
            ' B moves to 0 and is removed, then C moves to 0 and i becomes 1, leaving only C.
            While i <= (chkSelectedContents.Items.Count - 1)
                If chkSelectedContents.GetItemChecked(i) = True Then
                    chkSelectedContents.Items.Remove(chkSelectedContents.Items(i))
                Else
                    i = i + 1
                End If
            End While
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected entry one place down by swapping it with the next entry, keeping each
    ''' entry's check mark with it. Nothing moves when the selection is already last.
    ''' </summary>
    Private Sub down()
        Dim selectedItem As String
        If chkSelectedContents.Items.Count = 0 Then
            Exit Sub
        End If

        For i As Integer = 0 To (chkSelectedContents.Items.Count - 1)
            If chkSelectedContents.GetSelected(i) = True Then
                If chkSelectedContents.SelectedIndex <> (chkSelectedContents.Items.Count - 1) Then
                    selectedItem = chkSelectedContents.Items(i + 1)


                    ' Check states are read before the swap so they can be reapplied to the two
                    ' items at their new positions below.
                    Dim currentChecked, nextChecked As Integer
                    If chkSelectedContents.GetItemCheckState(i) = CheckState.Checked Then
                        currentChecked = 1
                    End If
                    If chkSelectedContents.GetItemCheckState(i + 1) = CheckState.Checked Then
                        nextChecked = 1
                    End If

                    chkSelectedContents.Items(i + 1) = chkSelectedContents.Items(i)
                    chkSelectedContents.Items(i) = selectedItem
                    chkSelectedContents.SetSelected(i + 1, True)
                    If currentChecked = 1 Then
                        chkSelectedContents.SetItemChecked(i + 1, True)
                    Else
                        chkSelectedContents.SetItemChecked(i + 1, False)
                    End If
                    If nextChecked = 1 Then
                        chkSelectedContents.SetItemChecked(i, True)
                    Else
                        chkSelectedContents.SetItemChecked(i, False)
                    End If
                    ' Skips the slot the item just moved into, so the same item is not found
                    ' selected again and pushed further down within this call.
                    i = i + 1
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Mirror of down: swaps the selected entry with the one above and carries both check marks
    ''' along. No skip is needed, since the moved item lands on an index the loop has already
    ''' passed.
    ''' </summary>
    Private Sub up()
        Dim selectedItem As String
        If chkSelectedContents.Items.Count = 0 Then
            Exit Sub
        End If
        For i As Integer = 0 To (chkSelectedContents.Items.Count - 1)
            If chkSelectedContents.GetSelected(i) = True Then
                If chkSelectedContents.SelectedIndex <> 0 Then
                    selectedItem = chkSelectedContents.Items(i - 1)

                    Dim currentChecked, prevChecked As Integer
                    If chkSelectedContents.GetItemCheckState(i) = CheckState.Checked Then
                        currentChecked = 1
                    End If
                    If chkSelectedContents.GetItemCheckState(i - 1) = CheckState.Checked Then
                        prevChecked = 1
                    End If

                    chkSelectedContents.Items(i - 1) = chkSelectedContents.Items(i)
                    chkSelectedContents.Items(i) = selectedItem
                    chkSelectedContents.SetSelected(i - 1, True)
                    If currentChecked = 1 Then
                        chkSelectedContents.SetItemChecked(i - 1, True)
                    Else
                        chkSelectedContents.SetItemChecked(i - 1, False)
                    End If
                    If prevChecked = 1 Then
                        chkSelectedContents.SetItemChecked(i, True)
                    Else
                        chkSelectedContents.SetItemChecked(i, False)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads the stored text of the chosen format into the preview and into msgString. When the
    ''' format has no row, msgString is cleared but the preview keeps its previous text.
    ''' </summary>
    Private Sub fillSmscontent()
        Dim strQuery As String
        Dim sqlComm As New SqlCommand
        Dim sqlDa As New SqlDataAdapter
        Dim sqlDs As New DataSet
        strQuery = "SELECT FormatId,CustomContent FROM CustomFormat WHERE FormatId=" & strSQL(ddlSendSMSFormat.SelectedValue) & ""
        sqlComm = New SqlCommand(strQuery, conMember)
        sqlDa = New SqlDataAdapter(sqlComm)
        sqlDa.Fill(sqlDs)
        If sqlDs.Tables(0).Rows.Count > 0 Then
            txtSMSPreview.Text = sqlDs.Tables(0).Rows(0).Item("CustomContent")
            msgString = txtSMSPreview.Text
        Else
            msgString = ""
        End If
    End Sub



    ''' <summary>
    ''' Rebuilds the three template pieces that fillSMS reads. A Top sender code is added before
    ''' retriveDatas runs so it leads startStr; a Bottom sender code is added after, so it ends
    ''' endStr. Each sender code is separated from the rest by two carriage returns. Always returns
    ''' True.
    ''' </summary>
    Private Function fillSMSChange(ByVal msgStrg As String, ByVal formatId As Long)

        startStr = ""
        endStr = ""
        strReplace = ""
        clsDataset.selectSalute()
        If (clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top") Then
            startStr = clsDataset.senderCode & vbCr & vbCr
        End If
        retriveDatas(formatId)
        If (clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom") Then
            endStr = endStr & vbCr & vbCr & clsDataset.senderCode
        End If
        Return True
    End Function
    ''' <summary>
    ''' Rows before a ContentsId 2 row build startStr and rows after it build endStr; the ContentsId
    ''' 2 row's text becomes strReplace, and the last such row wins. Ids below 9 add their literal
    ''' Contents and ids above 8 add a placeholder from SmsShowFormat, each after a space. Example:
    ''' rows 1 "Dear", 10, 2 "your due is", 15 give " Dear {MemberName}", "your due is" and "
    ''' {Amount}". It appends, so the strings must be reset first, as fillSMSChange does.
    ''' </summary>
    Public Function retriveDatas(ByVal formatId As Long)
        Dim strSql As String
        Dim sqlComm As New SqlCommand
        Dim sqlDa As New SqlDataAdapter
        Dim sqlDs As New DataSet
        Dim rowMax As Integer = 0


        strSql = "SELECT * FROM dbo.CustomFormatDet WHERE FormatId=" & formatId & " ORDER BY SlOrder"
        sqlComm = New SqlCommand(strSql, conMember)
        sqlDa = New SqlDataAdapter(sqlComm)
        sqlDa.Fill(sqlDs)
        For i As Integer = 0 To (sqlDs.Tables(0).Rows.Count - 1)
            If sqlDs.Tables(0).Rows(i)("ContentsId") = 2 Then
                strReplace = sqlDs.Tables(0).Rows(i)("Contents")
                rowMax = 1
            Else
                If rowMax = 0 Then
                    If sqlDs.Tables(0).Rows(i)("ContentsId") < 9 Then
                        startStr = startStr & " " & sqlDs.Tables(0).Rows(i)("Contents")
                    End If
                    If sqlDs.Tables(0).Rows(i)("ContentsId") > 8 Then
                        startStr = startStr & " " & SmsShowFormat(sqlDs.Tables(0).Rows(i)("ContentsId"))
                    End If
                Else
                    If sqlDs.Tables(0).Rows(i)("ContentsId") < 9 Then
                        endStr = endStr & " " & sqlDs.Tables(0).Rows(i)("Contents")
                    End If
                    If sqlDs.Tables(0).Rows(i)("ContentsId") > 8 Then
                        endStr = endStr & " " & SmsShowFormat(sqlDs.Tables(0).Rows(i)("ContentsId"))
                    End If

                End If
            End If
        Next
    End Function


    ''' <summary>
    ''' Maps content ids 9 to 15 onto the placeholder tokens that content() lists and fillSMS
    ''' replaces. Any other id leaves the result Nothing, which concatenates as empty text. The id 9
    ''' token carries a trailing space that remains after substitution.
    ''' </summary>
    Private Function SmsShowFormat(ByVal contentsId As Integer) As String
        Dim showFormat As String
        If contentsId = 9 Then
            showFormat = "{MembershipNo} "
        ElseIf contentsId = 10 Then
            showFormat = "{MemberName}"
        ElseIf contentsId = 11 Then
            showFormat = "{Information4}"
        ElseIf contentsId = 12 Then
            showFormat = "{Information5}"
        ElseIf contentsId = 13 Then
            showFormat = "{Information6}"
        ElseIf contentsId = 14 Then
            showFormat = "{InstallmentName}"
        ElseIf contentsId = 15 Then
            showFormat = "{Amount}"
        End If
        Return showFormat
    End Function
    ''' <summary>
    ''' Appends each row returned by memberDetails to dtSMS, with the message blank and the counters
    ''' at their starting values. MobileNo and EmailId go through ToString, so missing values become
    ''' empty strings. When the member is not found, nothing is added.
    ''' </summary>
    Private Sub fillSMSDetails(ByVal memberId As Long, ByVal amount As String, ByVal feesName As String, ByVal code As String)
        Dim dt As New DataTable
        dt = memberDetails(memberId, amount, feesName, code)
        For i As Integer = 0 To dt.Rows.Count - 1
            dtSMS.Rows.Add()
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MembershipNo") = dt.Rows(i)("MembershipNo")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MemberName") = dt.Rows(i)("MemberName")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("Information4") = dt.Rows(i)("Information4")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("Information5") = dt.Rows(i)("Information5")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("Information6") = dt.Rows(i)("Information6")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("InstallmentName") = dt.Rows(i)("InstallmentName")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("Amount") = dt.Rows(i)("Amount")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("FeesName") = dt.Rows(i)("FeesName")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MemberId") = dt.Rows(i)("MemberId")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MobileNo") = dt.Rows(i)("MobileNo").ToString
            dtSMS.Rows(dtSMS.Rows.Count - 1)("EmailId") = dt.Rows(i)("EmailId").ToString
            dtSMS.Rows(dtSMS.Rows.Count - 1)("Code") = dt.Rows(i)("Code")
            dtSMS.Rows(dtSMS.Rows.Count - 1)("SMS") = ""
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MobCount") = 1
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MsgLen") = 0
            dtSMS.Rows(dtSMS.Rows.Count - 1)("MsgCount") = 0


        Next
    End Sub

    ''' <summary>
    ''' The first seven columns must stay in this order, because fillSMS copies columns 0 to 6 by
    ''' position onto the placeholders listed in content(). Adding a name that already exists
    ''' throws, so this runs only on a table without these columns.
    ''' </summary>
    Private Sub dtSMSColAdd()
        dtSMS.Clear()
        dtSMS.Columns.Add("MembershipNo")
        dtSMS.Columns.Add("MemberName")
        dtSMS.Columns.Add("Information4")
        dtSMS.Columns.Add("Information5")
        dtSMS.Columns.Add("Information6")
        dtSMS.Columns.Add("InstallmentName")
        dtSMS.Columns.Add("Amount")
        dtSMS.Columns.Add("FeesName")
        dtSMS.Columns.Add("MemberId")
        dtSMS.Columns.Add("Code")
        dtSMS.Columns.Add("EmailId")
        dtSMS.Columns.Add("MobileNo")
        dtSMS.Columns.Add("SMS")
        dtSMS.Columns.Add("MobCount")
        dtSMS.Columns.Add("MsgLen")
        dtSMS.Columns.Add("MsgCount")
    End Sub
    ''' <summary>
    ''' Replaces ds's tables with one lookup table that pairs each placeholder (Code) with its
    ''' replacement value (Code1) for fillSMS.
    ''' </summary>
    Private Sub dsColAdd()
        ds.Tables.Clear()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("Code")
        ds.Tables(0).Columns.Add("Code1")
        content()
    End Sub
    ''' <summary>
    ''' Seven rows, one per placeholder, in the same order as dtSMS's first seven columns.
    ''' </summary>
    Private Sub content()
        For i As Integer = 0 To 6
            ds.Tables(0).Rows.Add()
        Next
        ds.Tables(0).Rows(0).Item("Code") = "{MembershipNo}"
        ds.Tables(0).Rows(1).Item("Code") = "{MemberName}"
        ds.Tables(0).Rows(2).Item("Code") = "{Information4}"
        ds.Tables(0).Rows(3).Item("Code") = "{Information5}"
        ds.Tables(0).Rows(4).Item("Code") = "{Information6}"
        ds.Tables(0).Rows(5).Item("Code") = "{InstallmentName}"
        ds.Tables(0).Rows(6).Item("Code") = "{Amount}"

        For j As Integer = 0 To 6
            ds.Tables(0).Rows(j).Item("Code1") = ""
        Next
    End Sub
    ''' <summary>
    ''' Builds the finished message for one member and fee. If no row matches, rowId stays 0 and the
    ''' first row is used.
    ''' </summary>
    Private Sub fillSMS(ByVal memberId As Long, ByVal feesName As String)
        Dim rowId As Integer
        For i As Integer = 0 To (dtSMS.Rows.Count - 1)
            If dtSMS.Rows(i)("MemberId") = memberId And dtSMS.Rows(i)("FeesName") = feesName Then
                rowId = i
                Exit For
            End If
        Next
        ' Works on copies so startStr and endStr keep their placeholders for the next member.
        fStr = startStr
        eStr = endStr
        If (dtSMS.Rows.Count > 0) Then
            For J As Integer = 0 To 6
                ' Missing values become a single space, so the placeholder is still replaced.
                If IsDBNull(dtSMS.Rows(rowId)(J)) = True Then
                    ds.Tables(0).Rows(J).Item("Code1") = " "
                Else
                    ds.Tables(0).Rows(J).Item("Code1") = dtSMS.Rows(rowId)(J)
                End If
            Next

            ' Each pass replaces one placeholder in both halves, and the preview and the SMS
            ' column are rewritten every pass, so the final text is the one after the last
            ' placeholder. Example: with " Dear {MemberName}", "your due is", " {Amount}", name
            ' "M1" and amount "500", the message is "Dear M1 your due is  500". The double space
            ' comes from the space before {Amount}.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                If IsDBNull(ds.Tables(0).Rows(i)("Code1")) = False Then
                    fStr = Replace(fStr, ds.Tables(0).Rows(i)("Code").ToString, ds.Tables(0).Rows(i)("Code1").ToString)
                    eStr = Replace(eStr, ds.Tables(0).Rows(i)("Code").ToString, ds.Tables(0).Rows(i)("Code1").ToString)
                    txtSMSPreview.Text = Trim(fStr + " " + strReplace + " " + eStr)
                    dtSMS.Rows(rowId)("SMS") = Trim(fStr + " " + strReplace + " " + eStr)

                Else
                    fStr = Replace(fStr, ds.Tables(0).Rows(i)("Code").ToString, "")
                    eStr = Replace(eStr, ds.Tables(0).Rows(i)("Code").ToString, "")
                    txtSMSPreview.Text = Trim(fStr + " " + strReplace + " " + eStr)
                    dtSMS.Rows(rowId)("SMS") = Trim(fStr + " " + strReplace + " " + eStr)

                End If
            Next

        End If
    End Sub
    ''' <summary>
    ''' Uses the single-message length when the text fits, otherwise the segment length, and returns
    ''' the quotient rounded up. Assigning the Double to an Integer rounds to nearest, so one is
    ''' added only when that rounding went down. Example with lengths 160 and 153: 200 characters
    ''' give 200/153 ≈ 1.31, which rounds to 1, and 1.31 &gt; 1 returns 2. A length of zero or less
    ''' gives 0.
    ''' </summary>
    Private Function msgcount()
        Dim smsCount As Integer
        Dim messageLen As Integer
        Dim segCount As Double
        messageLen = clsSMSPack.oneSMSLen
        If Len(txtSMSPreview.Text) > clsSMSPack.oneSMSLen Then
            messageLen = clsSMSPack.segSMSLen
        End If
        smsCount = 0
        lblSMSCount.Text = 0
        If (messageLen > 0) Then
            segCount = txtSMSPreview.TextLength / messageLen
            smsCount = segCount
            If segCount > smsCount Then
                Return smsCount + 1
            Else
                Return smsCount
            End If
        Else
            Return smsCount
        End If
    End Function
    ''' <summary>
    ''' Removes only the first row for the member, even when the member has rows for several fees.
    ''' Leaving the loop right after RemoveAt avoids reading past the shortened table.
    ''' </summary>
    Private Sub deleteContDt(ByVal prstId As Long)
        For i As Integer = 0 To (dtSMS.Rows.Count - 1)
            If dtSMS.Rows(i)("MemberId") = prstId Then
                dtSMS.Rows.RemoveAt(i)
                Exit For
            End If

        Next
        dtSMS.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Reads one member with the preferred mobile, prefixed by the country code and the preferred
    ''' email. The mobile comes from MemberMob for TypeOfMember 'I' and from MemberContacts
    ''' otherwise. The left joins keep the member even when the mobile or email is missing. It then
    ''' adds the amount, installments, fee name and code on the first row only.
    ''' </summary>
    Private Function memberDetails(ByVal memberId As Long, ByVal dueAmount As String, ByVal fees As String, ByVal mobCode As String)
        Dim feesCategoryId As Long
        Dim rsMember As New DataTable
        Dim strSql As String
        strSql = "SELECT  MembershipNo,MemberName,Information4," & _
                "Information5,Information6,Member.MemberId," & _
                "CASE WHEN TypeOfMember='I' THEN ISNULL(CountryCode,'')+MemberMob.MobNo ELSE ISNULL(CountryCode,'')+MemberContacts.MobNo END AS MobileNo,EmailId, FeesCategoryId FROM Member LEFT JOIN MemberMob" & _
                " ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y' LEFT JOIN MemberContacts" & _
                " On Member.MemberId=MemberContacts.MemberId And PreferedContact='Y' LEFT JOIN MemberEmail" & _
                " ON MEMBER.MemberId=MemberEmail.MemberId and PrefredId='Y'" & _
                " WHERE Member.MemberId=" & memberId & " ORDER BY MemberName "
        rsMember = getDataTable(strSql)
        If rsMember.Rows.Count > 0 Then
            ' Cleared first because getInstallment assigns installmentName only when a fee
            ' matches; otherwise the previous member's value would remain.
            installmentName = ""
            feesCategoryId = rsMember.Rows(0)("FeesCategoryId")
            getInstallment(memberId, fees, feesCategoryId)
            rsMember.Columns.Add("Amount")
            rsMember.Columns.Add("InstallmentName")
            rsMember.Columns.Add("FeesName")
            rsMember.Columns.Add("Code")
            rsMember.Rows(0)("Amount") = dueAmount
            rsMember.Rows(0)("InstallmentName") = installmentName
            rsMember.Rows(0)("FeesName") = fees
            rsMember.Rows(0)("Code") = mobCode
        End If
        Return rsMember
    End Function
    ''' <summary>
    ''' Runs SP_FEES_MEMBERFEES for the member and category and joins, with commas, the
    ''' InstallmentName of each returned row whose FeesName equals fees: rows "Q1" and "Q2" give
    ''' "Q1,Q2". When no row matches, installmentName is left unchanged.
    ''' </summary>
    Private Sub getInstallment(ByVal memberId As Long, ByVal fees As String, ByVal feesCategoryId As Long)
        Dim sqlCmd As New SqlCommand
        Dim sqlDa As New SqlDataAdapter
        Dim dtFee As New DataTable
        Dim installment As String = ""
        sqlCmd = New SqlCommand
        sqlCmd.Connection = conMember
        dtFee = New DataTable
        sqlCmd.CommandType = CommandType.StoredProcedure
        sqlCmd.CommandText = "SP_FEES_MEMBERFEES"
        sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@memberId", memberId))
        sqlCmd.Parameters.Add(New SqlClient.SqlParameter("@FeesCategoryId", feesCategoryId))
        Dim sqlDtr As New SqlClient.SqlDataAdapter(sqlCmd)
        sqlDtr.Fill(dtFee)
        For i As Integer = 0 To dtFee.Rows.Count - 1
            If dtFee.Rows(i)("FeesName") = fees Then
                installment = installment & dtFee.Rows(i)("InstallmentName").ToString & ","
                installmentName = installment.TrimEnd(",")
            End If
        Next

    End Sub


    ''' <summary>
    ''' Steps firstMember one row forward and previews that row. The loop body runs at most once,
    ''' and at the last row it does not run, so nothing changes.
    ''' </summary>
    Private Sub nextContact()
        For i As Integer = firstMember + 1 To (dtSMS.Rows.Count - 1)
            firstMember = i

            fillSMS(dtSMS.Rows(i)("MemberId"), dtSMS.Rows(i)("FeesName"))
            Exit For
        Next
    End Sub
    ''' <summary>
    ''' Mirror of nextContact, stepping back one row; at row 0 nothing changes.
    ''' </summary>
    Private Sub prevContact()
        For i As Integer = firstMember - 1 To 0 Step -1
            firstMember = i

            fillSMS(dtSMS.Rows(i)("MemberId"), dtSMS.Rows(i)("FeesName"))
            Exit For
        Next
    End Sub
    ''' <summary>
    ''' Ticks chkSelectAll only when every grid row with a value in column 9 has its column 0 box
    ''' ticked. Rows without a value in column 9 are ignored, and a grid with none of them counts as
    ''' all ticked.
    ''' </summary>
    Private Sub chkAll()
        Dim k As Integer = 0
        For i As Integer = 0 To (dgvDueList.Rows.Count - 1)
            If dgvDueList.Rows(i).Cells(9).Value <> Nothing Then
                If dgvDueList.Item(0, i).Value = False Then
                    k = 1
                    Exit For
                End If
            End If
        Next
        If k = 0 Then
            chkSelectAll.Checked = True
        Else
            chkSelectAll.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Blocks sending only when there is neither a chosen format nor any preview text, so
    ''' hand-typed text without a format passes. An active provider is required in every case.
    ''' </summary>
    Private Function isValidSend() As Boolean

        If ddlSendSMSFormat.SelectedValue = Nothing And String.IsNullOrWhiteSpace(txtSMSPreview.Text) = True Then
            uMsgE("Select SMS Format")
            ddlSendSMSFormat.Focus()
            Return False
        End If
        If clsSMSPack.setProviderId = Nothing Then
            uMsgE("There Is no active provider")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Creates LogSMS under the startup folder if needed and opens, for appending, a file named
    ''' year_month_day_hour_minute_second, with each part after the year padded to two digits. Calls
    ''' within the same second share one file. The caller owns the returned writer.
    ''' </summary>
    Private Function OpenLogFile() As StreamWriter
        Dim pathh As String
        pathh = Application.StartupPath & "\LogSMS"
        If Not Directory.Exists(pathh) Then
            Directory.CreateDirectory(pathh)
        End If
        Dim strDay As String
        Dim strMonth As String
        Dim strYear As String
        Dim strHour As String
        Dim strMinute As String
        Dim strSecond As String

        strDay = Date.Now.Date.Day
        strMonth = Date.Now.Date.Month
        strYear = Date.Now.Date.Year
        strHour = Date.Now.Hour
        strMinute = Date.Now.Minute
        strSecond = Date.Now.Second
        'For Event log name
        Dim strDump As String
        strDump = strYear & "_" & _
                        SetToLength(strMonth, 2, "0", "Left") & "_" & _
                        SetToLength(strDay, 2, "0", "Left") & "_" & _
                        SetToLength(strHour, 2, "0", "Left") & "_" & _
                        SetToLength(strMinute, 2, "0", "Left") & "_" & _
                        SetToLength(strSecond, 2, "0", "Left")
        Dim w As StreamWriter = File.AppendText(pathh & "\" & strDump & ".txt")
        Return w
    End Function

    ''' <summary>
    ''' Pads strMsg with strFill up to maxLen, on the right for "Right" and on the left for any
    ''' other value: ("7", 2, "0", "Left") gives "07". maxLen must not be below the string's length,
    ''' because StrDup rejects a negative count.
    ''' </summary>
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, ByVal strPos As String) As String
        If strPos = "Right" Then
            strMsg = strMsg & StrDup(maxLen - strMsg.Length, strFill)
        Else
            strMsg = StrDup(maxLen - strMsg.Length, strFill) & strMsg
        End If
        Return strMsg
    End Function
    ''' <summary>
    ''' Writes a line break before the message and flushes at once, so the heading reaches the file
    ''' immediately.
    ''' </summary>
    Public Sub LogWriteHeading(ByVal logMessage As String, ByVal w As TextWriter)

        w.Write(vbCrLf)
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub


    ''' <summary>
    ''' Keeps the current preview text in msgString before smsMessageLoad runs, and puts it back
    ''' into the preview when no format is selected.
    ''' </summary>
    Private Sub contentFill()
        Dim sqlCmd As New SqlCommand
        Dim sqlDa As New SqlDataAdapter
        Dim sqlDs As New DataSet
        msgString = txtSMSPreview.Text
        smsMessageLoad()
        If ddlSendSMSFormat.SelectedIndex = -1 Then
            txtSMSPreview.Text = msgString
        End If

    End Sub
    ''' <summary>
    ''' Sends through an HTTP GET to a mail script, with the recipient, message and sender
    ''' (USER_EMAIL_ID) escaped into the query. Only a reply containing "Message has been sent",
    ''' matched without regard to case, counts as success. Any other reply returns False, while a
    ''' network failure in DownloadString raises an exception instead.
    ''' </summary>
    Private Function SendMsgToMail(ByVal emailId As String, ByVal message As String) As Boolean
        Dim UserEmailId As String
        Dim streamu As String

        UserEmailId = getParams("USER_EMAIL_ID", conMember)
        streamu = "http://mail.example/mailgeneral.php?To=" & Uri.EscapeDataString(emailId) & "&Subject=Membership" & "&Message=" & Uri.EscapeDataString(message) & "&From=" & Uri.EscapeDataString(UserEmailId) & ""

        ' Create a new WebClient instance.
        Dim myWebClient As New System.Net.WebClient
        Dim myfilename As String = myWebClient.DownloadString(streamu)

        If InStr(1, Trim(myfilename), "Message has been sent", CompareMethod.Text) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' fillSMS first writes the message into the SMS column of the first row matching this member
    ''' and fee. The message is then mailed only if the address passes checkValidEmail, and each
    ''' attempt is passed with w to setTextTOFileEmail.
    ''' </summary>
    Private Sub contentFillEmail()
        For i As Integer = 0 To (dtSMS.Rows.Count - 1)
            fillSMS(dtSMS.Rows(i)("MemberId"), dtSMS.Rows(i)("FeesName"))
            Dim validEmail As Boolean
            If IsDBNull(dtSMS.Rows(i)("EmailId")) = False Then
                validEmail = checkValidEmail(dtSMS.Rows(i)("EmailId"))
            Else
                validEmail = False
            End If
            If validEmail = False Then
                ' The flag records that at least one member had no valid address or was refused.
                ' It is never reset here. Rows without a valid address are not logged.
                mailFlag = True
            End If
            If validEmail = True Then
                Dim mailStatus As Boolean
                Dim strsmsstatus As String
                mailStatus = SendMsgToMail(dtSMS.Rows(i)("EmailId"), dtSMS.Rows(i)("SMS"))
                If mailStatus = True Then
                    strsmsstatus = "Send"
                Else
                    strsmsstatus = "Not Send"
                    mailFlag = True
                End If
                setTextTOFileEmail(w, dtSMS.Rows(i)("EmailId"), dtSMS.Rows(i)("MemberName"), strsmsstatus, dtSMS.Rows(i)("SMS"))

            End If
        Next
    End Sub
    Private Sub setTextTOFileEmail(ByVal w As StreamWriter, ByVal email As String, ByVal strname As String, ByVal strmsgStatus As String, ByVal strmsg As String)
        Dim strDespMsg As String
        Dim space As String
        Dim AlignType As String
        space = " "

        AlignType = "Right"
        ' The address is followed by 10 spaces and the name by 20. The status is padded to 15
        ' characters so "Send" and "Not Send" line up, and the message is followed by 10 spaces.
        strDespMsg = SetToLength(email, Len(email) + 10, space, AlignType) & _
                 SetToLength(strname, Len(strname) + 20, space, AlignType) & _
              SetToLength(strmsgStatus, 15, space, AlignType) & _
                SetToLength(strmsg, Len(strmsg) + 10, space, AlignType)

        saveSMSFile(strDespMsg, w)
    End Sub

End Class
