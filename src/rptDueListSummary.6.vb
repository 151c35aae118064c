Imports System.Data.SqlClient
Imports System.IO

Partial Public Class rptDueListSummary
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists every member of the chosen fees category (all when "All") in the chosen order, each
    ''' with the fees still due as receiveFeesDues finds them.
    ''' </summary>
    Private Sub view()
        Dim strQuery As String
        Dim membdt As New DataTable
        slNo = 0
        ' The LEFT JOINs keep members that have no preferred mobile, contact or email, with NULL
        ' in those columns. For TypeOfMember 'I', the number is the MemberMob one with its country
        ' code in front (ISNULL makes a missing code ''); for any other type it is the preferred
        ' contact's MobNo. A parameter of -9999 passes every category.
        strQuery = "SELECT Member.MemberId,Member.FeesCategoryId,MemberName,MembershipNo,Information4,Information5,Information6," & _
                   "CASE WHEN TypeOfMember='I' THEN ISNULL(MemberMob.CountryCode,'')+MemberMob.MobNo ELSE MemberContacts.MobNo END AS MobileNo," & _
                   "EmailId,MemberMob.CountryCode FROM Member" & _
                   " LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y'" & _
                   " LEFT JOIN MemberContacts ON Member.MemberId=MemberContacts.MemberId AND PreferedContact='Y'" & _
                   " LEFT JOIN MemberEmail ON Member.MemberId=MemberEmail.MemberId AND PrefredId='Y'" & _
                   " WHERE (@FeesCategoryId=-9999 OR Member.FeesCategoryId=@FeesCategoryId)"
        ' The sort choice is stored in the form's fields as well as used for the ORDER BY below.
        SortByName = rbnName.Checked
        SortByMemebershipNo = rbnMembershipNo.Checked
        If SortByName Then
            strQuery = strQuery & " ORDER BY MemberName"
        Else
            ' Numeric membership numbers are padded with zeros to 100 characters so that text
            ' order matches number order. '9' becomes 99 zeros then 9, which sorts before 98 zeros
            ' then '10'. Non-numeric numbers sort as they stand among the padded ones.
            strQuery = strQuery & " ORDER BY (CASE IsNumeric(MembershipNo) WHEN 1 THEN Replicate('0', 100 - Len(MembershipNo)) + MembershipNo ELSE MembershipNo END)"
        End If
        Dim sqlCmd As New SqlCommand(strQuery, conMember)
        ' The value goes in as a Long parameter, not into the SQL text. The WHERE clause treats
        ' -9999 as every category.
        sqlCmd.Parameters.AddWithValue("@FeesCategoryId", CLng(Val(cboFeesCategory.SelectedValue)))
        Dim sqlDa As New SqlDataAdapter(sqlCmd)
        sqlDa.Fill(membdt)
        ' Each member is handed to receiveFeesDues as the table and its row index, in query order.
        ' The grid is checked only after all of them have gone through.
        For i As Integer = 0 To membdt.Rows.Count - 1
            receiveFeesDues(membdt, i)
        Next
        If dgvDueList.RowCount = 0 Then uMsgE("No data in the specified condition ")
    End Sub

#Region "Format settings"
    ''' <summary>
    ''' Returns the format editor to a new format and reloads this form's format lists.
    ''' </summary>
    Private Sub refreshSMSFormat()
        ' Refilling the list raises its SelectedIndexChanged, whose handler calls back here.
        If refreshingSMSFormat Then Exit Sub
        ' The flag is set before either list is refilled, and Finally clears it even when a fill
        ' throws. If it stayed set, every later refresh would stop at the guard.
        refreshingSMSFormat = True
        Try
            ' Both ids are set to -1, so no stored format is named until showCustomContent sets
            ' formtID again.
            formatId = -1
            formtID = -1
            ' Both lists load the same formats: those of this form (FormName equal to
            ' cnstFormCaption, quoted by strSQL) that have at least one CustomFormatDet row. A
            ' format without pieces is never listed.
            ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSMSFormat, conMember, False, False, 2, "")
            ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSendSMSFormat, conMember, False, False, 2, "")
            ' This clears the name box, so the next save takes whatever name is typed.
            ddlSMSFormat.SelectedIndex = -1
            ddlSMSFormat.Text = ""
            uTxtClear(txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)
            chkSelectedContents.Items.Clear()
            For i As Integer = 0 To chkContents.Items.Count - 1
                chkContents.SetItemChecked(i, False)
            Next
            ' With editMode False, a save inserts without first deleting, and isValidDelete
            ' refuses a delete.
            editMode = False
        Finally
            refreshingSMSFormat = False
        End Try
    End Sub

    Private refreshingSMSFormat As Boolean

    ''' <summary>
    ''' A format needs a name and the Content piece; every text piece selected must be filled and
    ''' every text filled must be selected.
    ''' </summary>
    Private Function isValidSmSFormat() As Boolean
        ' texts and names pair by index. txtFormat2 is the Content piece, so txtFormat1 is Text 1,
        ' txtFormat3 is Text 2, and so on up to txtFormat8 as Text 7.
        Dim texts() As TextBox = {txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8}
        Dim names() As String = {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7"}
        If String.IsNullOrWhiteSpace(ddlSMSFormat.Text) Then
            uMsgE("Enter Format")
            ddlSMSFormat.Focus()
            Return False
        End If
        If chkSelectedContents.Items.Count = 0 Then
            uMsgE(" Select contents to Save")
            chkContents.Focus()
            Return False
        End If
        If Not chkSelectedContents.Items.Contains("Content") Then
            uMsgE("Add Content to Selected Contents")
            chkContents.Focus()
            Return False
        End If
        For i As Integer = 0 To texts.Length - 1
            ' The two checks catch a selected piece left blank and a filled box whose piece is not
            ' selected. The first failure found focuses the control concerned and stops the
            ' checks.
            If String.IsNullOrWhiteSpace(texts(i).Text) And chkSelectedContents.Items.Contains(names(i)) Then
                uMsgE("Enter " & names(i))
                texts(i).Focus()
                Return False
            End If
            If Not String.IsNullOrWhiteSpace(texts(i).Text) And Not chkSelectedContents.Items.Contains(names(i)) Then
                uMsgE("Add " & names(i) & " to Selected Contents")
                chkContents.Focus()
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' ContentsId of a piece: 1 to 8 the text boxes, then 9 Membership No., 10 Name, 11 to 13 the
    ''' Information 4 to 6 captions, 14 Installment, 15 Due Amount (as SmsShowFormat reads them).
    ''' </summary>
    Private Function contentsIdOf(ByVal piece As String) As Integer
        ' The cases are tried in order, so a registry caption equal to an earlier fixed name such
        ' as "Name" gets that earlier id. Any piece not listed gives 0. The captions are read from
        ' the registry on each call.
        Select Case piece
            Case "Text 1" : Return 1
            Case "Content" : Return 2
            Case "Text 2" : Return 3
            Case "Text 3" : Return 4
            Case "Text 4" : Return 5
            Case "Text 5" : Return 6
            Case "Text 6" : Return 7
            Case "Text 7" : Return 8
            Case "Membership No." : Return 9
            Case "Name" : Return 10
            Case getRegistry("INFORMATION4CAPTION") : Return 11
            Case getRegistry("INFORMATION5CAPTION") : Return 12
            Case getRegistry("INFORMATION6CAPTION") : Return 13
            Case "Installment" : Return 14
            Case "Due Amount" : Return 15
        End Select
        Return 0
    End Function

    Private Sub saveCustomFormat(ByVal sqlTran As SqlTransaction)
        Dim texts() As TextBox = {txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8}
        Dim htblSMSFormat As New Hashtable
        Dim smsStr As String = ""
        Dim contentsId As Integer
        ' An edit deletes the old detail rows, then the header, inside sqlTran. The format is then
        ' inserted again under a new FormatId, so editing changes its id.
        If editMode = True Then
            deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, sqlTran)
            deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, sqlTran)
        End If
        ' The whole message with its placeholders goes to CustomContent.
        For i As Integer = 0 To chkSelectedContents.Items.Count - 1
            contentsId = contentsIdOf(chkSelectedContents.Items.Item(i).ToString)
            ' Text pieces add their typed text after a space, and other pieces add SmsShowFormat's
            ' text with a space on each side. Text 1 "Dear", then Name, then Content "dues" gives
            ' " Dear " & SmsShowFormat(10) & "  dues".
            If contentsId >= 1 And contentsId <= 8 Then smsStr += " " & texts(contentsId - 1).Text Else smsStr += " " & SmsShowFormat(contentsId) & " "
        Next
        ' Past 1000 characters the save stops with an error before any insert here; the edit's
        ' deletes have already run in sqlTran.
        If smsStr.Length > 1000 Then Err.Raise(-9999, , "Data exceeds the limit")
        formatId = getNewUnreservedId("FormatId", "CustomFormat", conMember, sqlTran)
        htblSMSFormat.Add("FormatId", formatId)
        ' Text values are stored as quoted SQL literals made by strSQL, while ids and orders go in
        ' as numbers.
        htblSMSFormat.Add("FormatName", strSQL(ddlSMSFormat.Text))
        htblSMSFormat.Add("FormName", strSQL(cnstFormCaption))
        htblSMSFormat.Add("CustomContent", strSQL(smsStr))
        saveRecords("CustomFormat", htblSMSFormat, "", conMember, sqlTran)
        For i As Integer = 0 To chkSelectedContents.Items.Count - 1
            ' The same Hashtable is cleared and refilled for each detail row.
            htblSMSFormat.Clear()
            contentsId = contentsIdOf(chkSelectedContents.Items.Item(i).ToString)
            htblSMSFormat.Add("ContentsId", contentsId)
            ' Only the eight text pieces keep their text. Other pieces store just their id and
            ' position, and SlOrder (from 1) keeps the selected order that showCustomContent reads
            ' back.
            If contentsId >= 1 And contentsId <= 8 Then htblSMSFormat.Add("Contents", strSQL(texts(contentsId - 1).Text))
            htblSMSFormat.Add("SlOrder", i + 1)
            htblSMSFormat.Add("FormatId", formatId)
            saveRecords("CustomFormatDet", htblSMSFormat, "", conMember, sqlTran)
        Next
    End Sub

    Private Function isValidDelete() As Boolean
        ' All three statements after Then run only in New mode, because they sit on a single-line
        ' If.
        If editMode = False Then uMsgD("in 'New' Mode") : ddlSMSFormat.Focus() : Return False
        Return True
    End Function

    Private Sub deleteCustomFormat(ByVal sqlTran As SqlTransaction)
        ' Detail rows go before the header, the same order saveCustomFormat uses for an edit.
        deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, sqlTran)
        deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, sqlTran)
    End Sub

    Private Sub showCustomContent(ByVal smsFormatId As Long)
        Dim texts() As TextBox = {txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8}
        ' pieces is indexed by ContentsId, with 0 left empty, and so reverses contentsIdOf. The
        ' captions must match the registry values that were in use when the format was saved.
        Dim pieces() As String = {"", "Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7", "Membership No.", "Name", _
                                  getRegistry("INFORMATION4CAPTION"), getRegistry("INFORMATION5CAPTION"), getRegistry("INFORMATION6CAPTION"), "Installment", "Due Amount"}
        Dim dtblCustom As DataTable = getDataTable("SELECT FormatId,ContentsId,Contents,SlOrder FROM CustomFormatDet WHERE FormatId=" & smsFormatId & " ORDER BY SlOrder", conMember, Nothing)
        Dim contentsId As Integer
        ' formtID changes only when the format has detail rows; otherwise it keeps its earlier
        ' value.
        If dtblCustom.Rows.Count > 0 Then formtID = dtblCustom.Rows(0)("FormatId")
        For i As Integer = 0 To dtblCustom.Rows.Count - 1
            contentsId = dtblCustom.Rows(i)("ContentsId")
            If contentsId >= 1 And contentsId <= 8 Then texts(contentsId - 1).Text = dtblCustom.Rows(i)("Contents").ToString
            ' Ids outside 1 to 15 are skipped. Pieces are appended because chkSelectedContents is
            ' not cleared here.
            If contentsId >= 1 And contentsId <= 15 Then chkSelectedContents.Items.Add(pieces(contentsId))
        Next
    End Sub

    Private Function isValidAdd() As Boolean
        If isValidSelected(chkContents) = False Then
            uMsgE("Select Contents")
            Return False
        End If
        Return True
    End Function

    Private Function isValidSelected(ByVal chkListBox As CheckedListBox) As Boolean
        For i As Integer = 0 To chkListBox.Items.Count - 1
            ' Returns on the first checked item; a list with no items or nothing checked gives
            ' False.
            If chkListBox.GetItemChecked(i) = True Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Sending"
    Private Function isValidSMSorEmail() As Boolean
        If dgvDueList.Rows.Count = 0 Then
            uMsgE("No data found")
            btnView.Focus()
            Return False
        End If
        For i As Integer = 0 To dgvDueList.Rows.Count - 1
            ' A row counts as chosen when its first column is True, and one such row is enough.
            If dgvDueList.Item(0, i).Value = True Then Return True
        Next
        uMsgE("Select Name")
        dgvDueList.Focus()
        Return False
    End Function

    Private Function isValidSMS() As Boolean
        ' The balance is checked only when a provider is active.
        If clsSMSPack.activeProvider() = False Then
            Return False
        End If
        ' Either check failing makes isValidSMS False; any message to the user is left to
        ' clsSMSPack.
        If Not clsSMSPack.showSMSBalance() Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A log file in StartupPath &amp; logType (which starts with "\"), named by the date and time.
    ''' </summary>
    Private Function OpenLogFile(ByVal logType As String) As StreamWriter
        Dim logDir As String = Application.StartupPath & logType
        If Not Directory.Exists(logDir) Then
            ' CreateDirectory also creates any missing parent folders.
            Directory.CreateDirectory(logDir)
        End If
        ' The name has only second precision, so two opens in the same second append to one file.
        ' The caller owns the returned writer and must close it, or buffered text is lost.
        Return File.AppendText(logDir & "\" & Date.Now.ToString("yyyy_MM_dd_HH_mm_ss") & ".txt")
    End Function
#End Region

End Class
