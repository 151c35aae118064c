Imports System.Data.SqlClient

Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first eight columns are read by position against the placeholder rows of content(), so
    ''' they keep the order BillNo .. Discount.
    ''' </summary>
    Private Sub dtSMSColAdd()
        ' Clear drops rows but keeps columns, so this expects dtSMS to have no columns yet,
        ' because Columns.Add throws on a name already present.
        dtSMS.Clear()
        dtSMS.Columns.Add("BillNo")
        dtSMS.Columns.Add("BillDateTime")
        dtSMS.Columns.Add("MembershipNo")
        dtSMS.Columns.Add("MemberName")
        dtSMS.Columns.Add("InstallmentName")
        dtSMS.Columns.Add("BillAmount")
        dtSMS.Columns.Add("Fine")
        dtSMS.Columns.Add("Discount")
        dtSMS.Columns.Add("MemberId")
        dtSMS.Columns.Add("MobileNo")
        dtSMS.Columns.Add("EmailId")
        dtSMS.Columns.Add("SMS")
        dtSMS.Columns.Add("MobCount")
        dtSMS.Columns.Add("MsgLen")
        dtSMS.Columns.Add("MsgCount")
    End Sub

    ''' <summary>
    ''' Returns the format editor to a new format and reloads this form's format lists.
    ''' </summary>
    Private Sub refreshSMSFormat()
        ' Refilling the list raises its SelectedIndexChanged, whose handler calls back here.
        If refreshingSMSFormat Then Exit Sub
        refreshingSMSFormat = True
        ' The Finally clears the flag even when resetSMSFormat throws; otherwise every later
        ' refresh would return at once and do nothing.
        Try
            resetSMSFormat()
        Finally
            refreshingSMSFormat = False
        End Try
    End Sub

    ''' <summary>
    ''' True only while refreshSMSFormat is running resetSMSFormat, so a nested call made by a list
    ''' event returns without reloading.
    ''' </summary>
    Private refreshingSMSFormat As Boolean

    Private Sub resetSMSFormat()
        ' -1 means no saved format: formatId is the id that saveCustomFormat writes, and formtID
        ' is the id of the loaded format, which edit and delete remove.
        formatId = -1
        formtID = -1
        ' Only formats saved for this form's caption that have at least one CustomFormatDet row
        ' are listed, so a header without detail rows never appears.
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId" & _
                        " FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSMSFormat, conMember, False, False, 2, "")
        ' The send list gets the same query, so both lists offer the same formats.
        ucboFillBySort("FormatId", "FormatName", "CustomFormat WHERE FormatId  IN (SELECT DISTINCT FormatId" & _
                        " FROM CustomFormatDet) AND FormName=" & strSQL(cnstFormCaption), ddlSendSMSFormat, conMember, False, False, 2, "")
        ' With no item selected and the text emptied, the editor is in new mode, because
        ' isValidSmSFormat takes the typed combo text as the format name.
        ddlSMSFormat.SelectedIndex = -1
        ddlSMSFormat.Text = ""
        uTxtClear(txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)
        ' Selected pieces are removed and every available piece is unchecked, so the next format
        ' starts empty.
        chkSelectedContents.Items.Clear()
        For i As Integer = 0 To chkContents.Items.Count - 1
            chkContents.SetItemChecked(i, False)
        Next
        ' In new mode saveCustomFormat deletes nothing and isValidDelete refuses.
        editSMS = False
    End Sub

    ''' <summary>
    ''' A format needs a name and the Content piece; every text piece selected must be filled and
    ''' every text filled must be selected.
    ''' </summary>
    Private Function isValidSmSFormat() As Boolean
        ' The two arrays pair by index, and the second box is the Content piece; for example,
        ' index 2 pairs txtFormat3 with "Text 2".
        Dim texts() As TextBox = {txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8}
        Dim names() As String = {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7"}
        If String.IsNullOrWhiteSpace(ddlSMSFormat.Text) Then
            uMsgE("Enter Format")
            ddlSMSFormat.Focus()
            Return False
        End If
        ' These checks run in order, and the first failure shows its message, moves focus and
        ' stops.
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
        ' Each pair must be either filled and selected or empty and unselected. Empty and
        ' unselected passes, while an empty piece in the list, or a filled piece left out of it,
        ' fails.
        For i As Integer = 0 To texts.Length - 1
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
    ''' Runs inside the caller's transaction. An edit is saved as a delete of the loaded format
    ''' followed by a fresh insert, not as an update.
    ''' </summary>
    Private Sub saveCustomFormat(ByVal sqlTran As SqlTransaction)
        Dim htblSMSFormat As New Hashtable
        If editSMS = True Then
            deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, sqlTran)
            deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, sqlTran)
        End If
        ' A new id is taken in edit mode too, so after an edit formatId no longer equals formtID.
        formatId = getNewUnreservedId("FormatId", "CustomFormat", conMember, sqlTran)
        htblSMSFormat.Add("FormatId", formatId)
        htblSMSFormat.Add("FormatName", strSQL(ddlSMSFormat.Text))
        htblSMSFormat.Add("FormName", strSQL(cnstFormCaption))
        ' SMSFormat raises above 1000 characters. Here that happens after the deletes, inside
        ' sqlTran, so the old format is kept only if the caller rolls the transaction back.
        htblSMSFormat.Add("CustomContent", strSQL(SMSFormat()))
        saveRecords("CustomFormat", htblSMSFormat, "", conMember, sqlTran)
        ' ContentsId 1 to 8 are the text boxes; 9 to 16 the placeholders of SmsShowFormat.
        For i As Integer = 0 To chkSelectedContents.Items.Count - 1
            ' One Hashtable is reused for every row, so it is cleared first. Placeholder rows get
            ' no Contents key, and a name matching no Case gets only SlOrder and FormatId.
            htblSMSFormat.Clear()
            Select Case chkSelectedContents.Items.Item(i).ToString
                Case "Text 1" : htblSMSFormat.Add("ContentsId", 1) : htblSMSFormat.Add("Contents", strSQL(txtFormat1.Text))
                Case "Content" : htblSMSFormat.Add("ContentsId", 2) : htblSMSFormat.Add("Contents", strSQL(txtFormat2.Text))
                Case "Text 2" : htblSMSFormat.Add("ContentsId", 3) : htblSMSFormat.Add("Contents", strSQL(txtFormat3.Text))
                Case "Text 3" : htblSMSFormat.Add("ContentsId", 4) : htblSMSFormat.Add("Contents", strSQL(txtFormat4.Text))
                Case "Text 4" : htblSMSFormat.Add("ContentsId", 5) : htblSMSFormat.Add("Contents", strSQL(txtFormat5.Text))
                Case "Text 5" : htblSMSFormat.Add("ContentsId", 6) : htblSMSFormat.Add("Contents", strSQL(txtFormat6.Text))
                Case "Text 6" : htblSMSFormat.Add("ContentsId", 7) : htblSMSFormat.Add("Contents", strSQL(txtFormat7.Text))
                Case "Text 7" : htblSMSFormat.Add("ContentsId", 8) : htblSMSFormat.Add("Contents", strSQL(txtFormat8.Text))
                Case "Bill No." : htblSMSFormat.Add("ContentsId", 9)
                Case "Bill Date & Time" : htblSMSFormat.Add("ContentsId", 10)
                Case "Membership No." : htblSMSFormat.Add("ContentsId", 11)
                Case "Name" : htblSMSFormat.Add("ContentsId", 12)
                Case "Installment" : htblSMSFormat.Add("ContentsId", 13)
                Case "Amount" : htblSMSFormat.Add("ContentsId", 14)
                Case "Fine" : htblSMSFormat.Add("ContentsId", 15)
                Case "Discount" : htblSMSFormat.Add("ContentsId", 16)
            End Select
            ' SlOrder starts at 1 and follows the list order, and showCustomContent reads rows
            ' back in that order.
            htblSMSFormat.Add("SlOrder", i + 1)
            htblSMSFormat.Add("FormatId", formatId)
            saveRecords("CustomFormatDet", htblSMSFormat, "", conMember, sqlTran)
        Next
    End Sub

    ''' <summary>
    ''' The whole message with its placeholders, as kept in CustomFormat.CustomContent.
    ''' </summary>
    Private Function SMSFormat() As String
        ' Each piece gets a leading space and each placeholder a trailing space as well, so the
        ' text starts with a space. For example, Text 1 "Dear", Name, then Content "paid" gives "
        ' Dear {MemberName}  paid".
        Dim smsStr As String = ""
        For i As Integer = 0 To chkSelectedContents.Items.Count - 1
            Select Case chkSelectedContents.Items.Item(i).ToString
                Case "Text 1" : smsStr += " " & txtFormat1.Text
                Case "Content" : smsStr += " " & txtFormat2.Text
                Case "Text 2" : smsStr += " " & txtFormat3.Text
                Case "Text 3" : smsStr += " " & txtFormat4.Text
                Case "Text 4" : smsStr += " " & txtFormat5.Text
                Case "Text 5" : smsStr += " " & txtFormat6.Text
                Case "Text 6" : smsStr += " " & txtFormat7.Text
                Case "Text 7" : smsStr += " " & txtFormat8.Text
                Case "Bill No." : smsStr += " {BillNo} "
                Case "Bill Date & Time" : smsStr += " {BillDateTime} "
                Case "Membership No." : smsStr += " {MembershipNo} "
                Case "Name" : smsStr += " {MemberName} "
                Case "Installment" : smsStr += " {InstallmentName} "
                Case "Amount" : smsStr += " {BillAmount} "
                Case "Fine" : smsStr += " {Fine} "
                Case "Discount" : smsStr += " {Discount} "
            End Select
        Next
        ' The limit counts the stored text with its placeholders, not the message after values are
        ' filled in.
        If smsStr.Length > 1000 Then Err.Raise(-9999, , "Data exceeds the limit")
        Return smsStr
    End Function

    Private Function isValidDelete() As Boolean
        ' Delete needs a loaded format; in new mode it shows a message, focuses the format list
        ' and returns False.
        If editSMS = False Then uMsgD("in 'New' Mode") : ddlSMSFormat.Focus() : Return False
        Return True
    End Function

    Private Sub deleteCustomFormat(ByVal sqlTran As SqlTransaction)
        ' Detail rows are removed before their header, using formtID, the id that
        ' showCustomContent last loaded.
        deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, sqlTran)
        deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, sqlTran)
    End Sub

    Private Sub showCustomContent(ByVal smsFormatId As Long)
        ' Items are appended and text boxes only overwritten, so the caller is expected to clear
        ' the editor first, as resetSMSFormat does.
        Dim dtblCustom As DataTable = getDataTable("SELECT FormatId,ContentsId,Contents,SlOrder FROM CustomFormatDet WHERE FormatId=" & smsFormatId & " ORDER BY SlOrder", conMember, Nothing)
        ' formtID changes only when detail rows exist; with none it keeps its previous value.
        If dtblCustom.Rows.Count > 0 Then formtID = dtblCustom.Rows(0)("FormatId")
        For i As Integer = 0 To dtblCustom.Rows.Count - 1
            ' This reverses the ContentsId mapping of saveCustomFormat: ids 1 to 8 refill their
            ' text box and list name, 9 to 16 add only the placeholder name, and any other id is
            ' skipped.
            Select Case CInt(dtblCustom.Rows(i)("ContentsId"))
                Case 1 : txtFormat1.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 1")
                Case 2 : txtFormat2.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Content")
                Case 3 : txtFormat3.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 2")
                Case 4 : txtFormat4.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 3")
                Case 5 : txtFormat5.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 4")
                Case 6 : txtFormat6.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 5")
                Case 7 : txtFormat7.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 6")
                Case 8 : txtFormat8.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 7")
                Case 9 : chkSelectedContents.Items.Add("Bill No.")
                Case 10 : chkSelectedContents.Items.Add("Bill Date & Time")
                Case 11 : chkSelectedContents.Items.Add("Membership No.")
                Case 12 : chkSelectedContents.Items.Add("Name")
                Case 13 : chkSelectedContents.Items.Add("Installment")
                Case 14 : chkSelectedContents.Items.Add("Amount")
                Case 15 : chkSelectedContents.Items.Add("Fine")
                Case 16 : chkSelectedContents.Items.Add("Discount")
            End Select
        Next
    End Sub

    Private Sub fillSmscontent()
        ' If the chosen format has no CustomFormat row, the preview and msgString keep their
        ' previous text.
        Dim dtCustom As DataTable = getDataTable("SELECT FormatId,CustomContent FROM CustomFormat WHERE FormatId=" & strSQL(ddlSendSMSFormat.SelectedValue), conMember, Nothing)
        If dtCustom.Rows.Count > 0 Then
            txtSMSPreview.Text = dtCustom.Rows(0)("CustomContent").ToString
            msgString = txtSMSPreview.Text
        End If
    End Sub

    ''' <summary>
    ''' Builds startStr, strReplace and endStr afresh from the format, with the sender code on top
    ''' or at the bottom when Params ask for it.
    ''' </summary>
    Private Function fillSMSChange(ByVal msgStrg As String, ByVal smsFormatId As Long) As Boolean
        ' The three parts are rebuilt on each call, and selectSalute rereads Params, so a changed
        ' sender setting applies to the next message.
        startStr = "" : endStr = "" : strReplace = ""
        clsDataset.selectSalute()
        ' Only "1" together with "Top" or "Bottom" adds the sender code; any other value leaves it
        ' out.
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
            startStr = clsDataset.senderCode & vbCr & vbCr
        End If
        retriveDatas(smsFormatId)
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
            ' endStr is appended to, so whatever retriveDatas left in it stays ahead of the sender
            ' code.
            endStr = endStr & vbCr & vbCr & clsDataset.senderCode
        End If
        ' Always returns True; it has no failing path of its own.
        Return True
    End Function

    Private Sub down()
        If chkSelectedContents.Items.Count = 0 Then Exit Sub
        For i As Integer = 0 To chkSelectedContents.Items.Count - 1
            ' The first selected item swaps with the next one, and its checked state goes with it.
            ' SelectedIndex blocks the last item. For example, A,B,C with B selected becomes A,C,B
            ' with B still selected.
            If chkSelectedContents.GetSelected(i) = True And chkSelectedContents.SelectedIndex <> (chkSelectedContents.Items.Count - 1) Then
                Dim s As String = chkSelectedContents.Items.Item(i + 1)
                Dim chk1 As Boolean = chkSelectedContents.GetItemChecked(i)
                Dim chk2 As Boolean = chkSelectedContents.GetItemChecked(i + 1)
                chkSelectedContents.Items.Item(i + 1) = chkSelectedContents.Items.Item(i)
                chkSelectedContents.Items.Item(i) = s
                chkSelectedContents.SetSelected(i + 1, True)
                chkSelectedContents.SetItemChecked(i + 1, chk1)
                chkSelectedContents.SetItemChecked(i, chk2)
                ' Exit For moves a single item, one place, per call.
                Exit For
            End If
        Next
    End Sub

    Private Sub up()
        If chkSelectedContents.Items.Count = 0 Then Exit Sub
        For i As Integer = 0 To chkSelectedContents.Items.Count - 1
            ' The mirror of down: the SelectedIndex test stops the first item, so i - 1 is never
            ' -1.
            If chkSelectedContents.GetSelected(i) = True And chkSelectedContents.SelectedIndex <> 0 Then
                Dim s As String = chkSelectedContents.Items.Item(i - 1)
                Dim chk1 As Boolean = chkSelectedContents.GetItemChecked(i)
                Dim chk2 As Boolean = chkSelectedContents.GetItemChecked(i - 1)
                chkSelectedContents.Items.Item(i - 1) = chkSelectedContents.Items.Item(i)
                chkSelectedContents.Items.Item(i) = s
                chkSelectedContents.SetSelected(i - 1, True)
                chkSelectedContents.SetItemChecked(i - 1, chk1)
                chkSelectedContents.SetItemChecked(i, chk2)
                ' Exit For limits each call to one step up.
                Exit For
            End If
        Next
    End Sub

End Class
