' Builds, stores and reloads customised SMS message formats for the miscellaneous fees collection
' form, and prepares message text and recipient rows for sending. The user composes a format by
' moving items from chkContents into the ordered chkSelectedContents list with addContents,
' removeContents, up and down. SMSFormat turns that list into a preview string, saveCustomFormat
' writes a CustomFormat header row and one CustomFormatDet row per item inside the caller's
' transaction, and showCustomContent rebuilds the list from those rows. saveCustomFormat,
' showCustomContent, retriveDatas and SmsShowFormat share one fixed mapping between list labels
' and ContentsId values 1 to 16, so a change to one must be made in all four. On the sending side,
' fillSMSChange and retriveDatas split a stored format into startStr, strReplace and endStr,
' msgcount counts message parts, and fillSMSDetails loads recipient rows into dtSMS.
Imports System.Data.SqlClient

Partial Public Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form
    Implements IObserver

    'Customized Format

    'to save SmsFormat
    Private Sub saveCustomFormat(ByVal sqlTran As SqlTransaction)
        ' The same Hashtable is reused for the header row and then for every detail row, so it is
        ' cleared before each detail row is built.
        Dim htblSMSFormat As New Hashtable
        Dim smsContent As String = SMSFormat()
        ' SMSFormat returns Nothing only when the text exceeds its limit, and in that case nothing
        ' is deleted or written. An empty list returns an empty string, so a header with empty
        ' content is still saved.
        If smsContent Is Nothing Then Exit Sub
        ' An edit deletes the detail rows and then the header of the loaded format (formtID), and
        ' then saves the format again under a newly issued formatId instead of updating the old
        ' rows in place.
        If editSMS = True Then
            deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, sqlTran)
            deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, sqlTran)
        End If
        formatId = getNewUnreservedId("FormatId", "CustomFormat", conMember, sqlTran)
        htblSMSFormat.Add("FormatId", formatId)
        htblSMSFormat.Add("FormatName", strSQL(ddlSMSFormat.Text))
        htblSMSFormat.Add("FormName", strSQL(cnstformCaption))
        htblSMSFormat.Add("CustomContent", strSQL(smsContent))
        saveRecords("CustomFormat", htblSMSFormat, "", conMember, sqlTran)
        ' With no list items, only the header row is written.
        If Me.chkSelectedContents.Items.Count = 0 Then Exit Sub
        Dim i As Integer
        ' Each list item becomes one detail row, and SlOrder is its 1-based list position. For
        ' example, the list Name, Amount gives rows (ContentsId 12, SlOrder 1) and (ContentsId 16,
        ' SlOrder 2). The label "Content" maps to ContentsId 2 and txtFormat2, and "Text N" maps
        ' to ContentsId N+1 and txtFormat(N+1). Only ids 1 to 8 store typed text. Ids 9 to 16 are
        ' field placeholders and store no Contents. A label matching none of these gets a row
        ' without a ContentsId.
        For i = 0 To Me.chkSelectedContents.Items.Count - 1
            htblSMSFormat.Clear()
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 1" Then htblSMSFormat.Add("ContentsId", 1) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat1.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Content" Then htblSMSFormat.Add("ContentsId", 2) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat2.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 2" Then htblSMSFormat.Add("ContentsId", 3) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat3.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 3" Then htblSMSFormat.Add("ContentsId", 4) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat4.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 4" Then htblSMSFormat.Add("ContentsId", 5) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat5.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 5" Then htblSMSFormat.Add("ContentsId", 6) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat6.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 6" Then htblSMSFormat.Add("ContentsId", 7) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat7.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 7" Then htblSMSFormat.Add("ContentsId", 8) : htblSMSFormat.Add("Contents", strSQL(Me.txtFormat8.Text))
            If Me.chkSelectedContents.Items.Item(i).ToString = "Bill No." Then htblSMSFormat.Add("ContentsId", 9)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Bill Date & Time" Then htblSMSFormat.Add("ContentsId", 10)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Membership No." Then htblSMSFormat.Add("ContentsId", 11)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Name" Then htblSMSFormat.Add("ContentsId", 12)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Information 4" Then htblSMSFormat.Add("ContentsId", 13)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Information 5" Then htblSMSFormat.Add("ContentsId", 14)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Information 6" Then htblSMSFormat.Add("ContentsId", 15)
            If Me.chkSelectedContents.Items.Item(i).ToString = "Amount" Then htblSMSFormat.Add("ContentsId", 16)
            htblSMSFormat.Add("SlOrder", i + 1)
            htblSMSFormat.Add("FormatId", formatId)
            saveRecords("CustomFormatDet", htblSMSFormat, "", conMember, sqlTran)
        Next
    End Sub
    'to setsmsFormat 
    Private Function SMSFormat() As String
        ' Builds the text written to CustomContent. Typed text is prefixed with a space, and each
        ' placeholder token is padded with a space on both sides. For example, Text 1 = "Dear"
        ' followed by Name gives " Dear {Name} ".
        Dim smsStr As String = ""
        If Me.chkSelectedContents.Items.Count = 0 Then Return ""
        Dim i As Integer
        For i = 0 To Me.chkSelectedContents.Items.Count - 1
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 1" Then smsStr += " " & Me.txtFormat1.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Content" Then smsStr += " " & Me.txtFormat2.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 2" Then smsStr += " " & Me.txtFormat3.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 3" Then smsStr += " " & Me.txtFormat4.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 4" Then smsStr += " " & Me.txtFormat5.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 5" Then smsStr += " " & Me.txtFormat6.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 6" Then smsStr += " " & Me.txtFormat7.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Text 7" Then smsStr += " " & Me.txtFormat8.Text
            If Me.chkSelectedContents.Items.Item(i).ToString = "Bill No." Then smsStr += " " & "{BillNo}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Bill Date & Time" Then smsStr += " " & "{BillDateTime}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Membership No." Then smsStr += " " & "{MembershipNo}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Name" Then smsStr += " " & "{Name}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Information 4" Then smsStr += " " & "{Information4}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Information 5" Then smsStr += " " & "{Information5}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Information 6" Then smsStr += " " & "{Information6}" & " "
            If Me.chkSelectedContents.Items.Item(i).ToString = "Amount" Then smsStr += " " & "{Amount}" & " "
        Next
        ' The 1000-character limit is checked on the whole assembled string, placeholder tokens
        ' included, rather than on the final message length.
        If smsStr.Length > 1000 Then
            uMsgE("Data exceeds the limit")
            Return Nothing
        Else
            Return smsStr
        End If
    End Function

    Private Function uMsgSavechanges(ByVal Formcaption As String, ByVal EditName As String) As Boolean
        ' DefaultButton2 makes No the default button, so pressing Enter does not confirm. The
        ' result is True only when Yes is clicked.
        If MsgBox("Are you sure you want to Save Changes " & EditName & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm " & Formcaption & " Edit") = MsgBoxResult.Yes Then Return True Else Return False
    End Function
    'to isValidDelete
    Private Function isValidDelete() As Boolean
        ' Deletion is allowed only when an existing format is loaded (editSMS True). In new mode
        ' the user is told, focus returns to the format combo and False is returned.
        If editSMS = False Then uMsgD("in 'New' Mode") : ddlSMSFormat.Focus() : Return False
        Return True
    End Function
    ' to delete SmsFormat
    Private Sub deleteCustomFormat(ByVal sqlTran As SqlTransaction)

        ' Detail rows are removed before the header, in the same order saveCustomFormat uses. Both
        ' deletes run in the caller's transaction, so committing or rolling it back applies to
        ' both.
        deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, sqlTran)
        deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, sqlTran)

    End Sub
    'usedin edit mode
    Private Sub showCustomContent(ByVal smsFormatId As Long)
        ' Reverses the ContentsId mapping from saveCustomFormat. Rows for ids 1 to 8 restore the
        ' matching text box, and every row appends its label to chkSelectedContents.
        Dim strSelContents As String = "SELECT FormatId,ContentsId,Contents,SlOrder FROM CustomFormatDet WHERE FormatId=" & smsFormatId
        Dim dtblCustom As New DataTable
        dtblCustom = New DataTable
        dtblCustom = getDataTable(strSelContents, conMember, Nothing)
        ' formtID is taken from the first row and is later used by edit and delete. With no rows
        ' it keeps its previous value.
        If dtblCustom.Rows.Count > 0 Then formtID = dtblCustom.Rows(0)("FormatId")
        Dim i As Integer
        ' Items are appended to chkSelectedContents, which is not cleared here, so any items
        ' already in the list stay in it.
        For i = 0 To dtblCustom.Rows.Count - 1
            If dtblCustom.Rows(i)("ContentsId") = 1 Then txtFormat1.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 1")
            If dtblCustom.Rows(i)("ContentsId") = 2 Then txtFormat2.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Content")
            If dtblCustom.Rows(i)("ContentsId") = 3 Then txtFormat3.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 2")
            If dtblCustom.Rows(i)("ContentsId") = 4 Then txtFormat4.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 3")
            If dtblCustom.Rows(i)("ContentsId") = 5 Then txtFormat5.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 4")
            If dtblCustom.Rows(i)("ContentsId") = 6 Then txtFormat6.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 5")
            If dtblCustom.Rows(i)("ContentsId") = 7 Then txtFormat7.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 6")
            If dtblCustom.Rows(i)("ContentsId") = 8 Then txtFormat8.Text = dtblCustom.Rows(i)("Contents") : chkSelectedContents.Items.Add("Text 7")
            If dtblCustom.Rows(i)("ContentsId") = 9 Then chkSelectedContents.Items.Add("Bill No.")
            If dtblCustom.Rows(i)("ContentsId") = 10 Then chkSelectedContents.Items.Add("Bill Date & Time")
            If dtblCustom.Rows(i)("ContentsId") = 11 Then chkSelectedContents.Items.Add("Membership No.")
            If dtblCustom.Rows(i)("ContentsId") = 12 Then chkSelectedContents.Items.Add("Name")
            If dtblCustom.Rows(i)("ContentsId") = 13 Then chkSelectedContents.Items.Add("Information 4")
            If dtblCustom.Rows(i)("ContentsId") = 14 Then chkSelectedContents.Items.Add("Information 5")
            If dtblCustom.Rows(i)("ContentsId") = 15 Then chkSelectedContents.Items.Add("Information 6")
            If dtblCustom.Rows(i)("ContentsId") = 16 Then chkSelectedContents.Items.Add("Amount")
        Next
    End Sub

    Private Function isValidAdd() As Boolean
        ' Adding requires at least one checked item in chkContents.
        If isValidSelected(chkContents) = False Then
            uMsgE("Select Contents")
            Return False
        End If
        Return True
    End Function
    'Used to add selected contents
    Private Sub addContents()
        ' Checked items are copied to the end of the selected list in their source order and then
        ' unchecked. They stay in chkContents, so the same item can be added more than once.
        If Me.chkContents.Items.Count = 0 Then Exit Sub
        Dim i As Integer
        For i = 0 To Me.chkContents.Items.Count - 1
            If Me.chkContents.GetItemChecked(i) = True Then
                Me.chkSelectedContents.Items.Add(Me.chkContents.Items.Item(i))
                Me.chkContents.SetItemChecked(i, False)
            End If
        Next
    End Sub
    'to validate remove contents
    Private Function isValidRemove() As Boolean
        ' Removal requires at least one checked item in the selected list.
        If isValidSelected(chkSelectedContents) = False Then
            uMsgE("Select Contents")
            Return False
        End If
        Return True
    End Function
    'used to remove contents
    Private Sub removeContents()
        If Me.chkSelectedContents.Items.Count = 0 Then Exit Sub
        Dim i As Integer
        ' The index advances only when nothing is removed, because removing an item shifts the
        ' next one into the same index. For example, with A and B checked and C unchecked, index 0
        ' removes A, then B, then moves past C.
        While i <= Me.chkSelectedContents.Items.Count - 1
            If Me.chkSelectedContents.GetItemChecked(i) = True Then
                Me.chkSelectedContents.Items.Remove(Me.chkSelectedContents.Items.Item(i))
            Else
                i += 1
            End If
        End While
    End Sub
#Region "Arrange Up Down"
    ''' <summary>
    ''' Swaps the selected item with the one below it and carries each item's check state along with
    ''' it. The guard uses SelectedIndex, which is the first selected item, so nothing moves when
    ''' that item is already last.
    ''' </summary>
    Private Sub down()
        If Me.chkSelectedContents.Items.Count = 0 Then Exit Sub
        Dim chk1, chk2 As Integer
        For i As Integer = 0 To Me.chkSelectedContents.Items.Count - 1
            If Me.chkSelectedContents.GetSelected(i) = True And Me.chkSelectedContents.SelectedIndex <> (Me.chkSelectedContents.Items.Count - 1) Then
                Dim s As String = Me.chkSelectedContents.Items.Item(i + 1)
                If chkSelectedContents.GetItemCheckState(i) = CheckState.Checked Then chk1 = 1
                If chkSelectedContents.GetItemCheckState(i + 1) = CheckState.Checked Then chk2 = 1
                Me.chkSelectedContents.Items.Item(i + 1) = chkSelectedContents.Items.Item(i)
                Me.chkSelectedContents.Items.Item(i) = s
                Me.chkSelectedContents.SetSelected(i + 1, True)
                If chk1 = 1 Then Me.chkSelectedContents.SetItemChecked(i + 1, True) Else Me.chkSelectedContents.SetItemChecked(i + 1, False)
                If chk2 = 1 Then Me.chkSelectedContents.SetItemChecked(i, True) Else Me.chkSelectedContents.SetItemChecked(i, False)
                ' In Visual Basic, changing the loop counter changes the iteration. Together with
                ' Next, this skips the item just moved to i + 1, so it is not moved down again in
                ' the same pass.
                i += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' This mirrors down, swapping the selected item with the one above it. No skip is needed,
    ''' because the moved item lands at i - 1, which the loop has already passed.
    ''' </summary>
    Private Sub up()
        If Me.chkSelectedContents.Items.Count = 0 Then Exit Sub
        Dim chk1, chk2 As Integer
        For i As Integer = 0 To Me.chkSelectedContents.Items.Count - 1
            If Me.chkSelectedContents.GetSelected(i) = True And Me.chkSelectedContents.SelectedIndex <> 0 Then
                Dim s As String = Me.chkSelectedContents.Items.Item(i - 1)
                If chkSelectedContents.GetItemCheckState(i) = CheckState.Checked Then chk1 = 1
                If chkSelectedContents.GetItemCheckState(i - 1) = CheckState.Checked Then chk2 = 1
                Me.chkSelectedContents.Items.Item(i - 1) = chkSelectedContents.Items.Item(i)
                Me.chkSelectedContents.Items.Item(i) = s
                Me.chkSelectedContents.SetSelected(i - 1, True)
                If chk1 = 1 Then Me.chkSelectedContents.SetItemChecked(i - 1, True) Else Me.chkSelectedContents.SetItemChecked(i - 1, False)
                If chk2 = 1 Then Me.chkSelectedContents.SetItemChecked(i, True) Else Me.chkSelectedContents.SetItemChecked(i, False)
            End If
        Next
    End Sub
#End Region
    'to validate selected contents
    Private Function isValidSelected(ByVal chkListBox As CheckedListBox) As Boolean
        ' Returns True at the first checked item. On an empty list, or when nothing is checked,
        ' the function ends without a Return, so the Boolean default False is returned.
        With chkListBox
            If .Items.Count = 0 Then Exit Function
            For i As Integer = 0 To .Items.Count - 1
                If .GetItemChecked(i) = True Then Return True
            Next i
        End With
    End Function
    ' to fill SendSMSCustomFormats
    Private Sub fillSmscontent()
        Dim empSql As String
        ' Loads the stored CustomContent of the format chosen in ddlSendSMSFormat into the preview
        ' box and msgString. If no row matches, both keep their current values.
        empSql = "SELECT FormatId,CustomContent FROM CustomFormat WHERE FormatId=" & strSQL(ddlSendSMSFormat.SelectedValue)
        Dim objCmd As New SqlClient.SqlCommand
        Dim objbr As New SqlClient.SqlDataAdapter
        Dim objDS As New DataSet
        Dim custom As String
        objCmd = New SqlClient.SqlCommand(empSql, conMember)
        objbr = New SqlClient.SqlDataAdapter(objCmd)
        ' The data adapter opens conMember for the fill if it is closed and restores its state
        ' afterwards.
        objbr.Fill(objDS)
        If objDS.Tables(0).Rows.Count > 0 Then
            custom = objDS.Tables(0).Rows(0)("CustomContent")
            Me.txtSMSPreview.Text = custom
            msgString = txtSMSPreview.Text
        End If

    End Sub

#Region "Msgcount"
    Private Function msgcount()
        ' A message that fits in one SMS is measured with oneSMSLen. A longer message is measured
        ' with segSMSLen, the length of each part of a multipart message.
        Dim oneSMSChar As Integer = clsSMSPack.oneSMSLen
        If Len(txtSMSPreview.Text) > clsSMSPack.oneSMSLen Then
            oneSMSChar = clsSMSPack.segSMSLen
        End If
        Dim i As Integer = 0
        Me.lblSMSCount.Text = 0
        ' A non-positive part length returns 0 and avoids dividing by it. lblSMSCount is reset to
        ' 0 here, and the computed count is only returned.
        If oneSMSChar <= 0 Then Return 0
        Dim iLen As Double
        iLen = txtSMSPreview.TextLength / oneSMSChar
        Dim ilen1 As Integer
        ' Assigning a Double to an Integer rounds to the nearest value, with halves going to even,
        ' so the comparison below turns the result into a ceiling. A ratio of 2.5 rounds to 2, and
        ' 2.5 > 2 gives 3. A ratio of 2.6 rounds to 3, and 2.6 > 3 is false, so the result stays
        ' 3.
        ilen1 = iLen
        If iLen > ilen1 Then
            msgcount = ilen1 + 1
        Else
            msgcount = ilen1
        End If
    End Function
#End Region

    Private Function fillSMSChange(ByVal msgStrg As String, ByVal formatId As Long)
        ' The shared strings are reset first because retriveDatas only appends to them. The top
        ' sender code must be placed in startStr before retriveDatas runs, and the bottom sender
        ' code is appended to endStr after it, so the sender ends up first or last.
        startStr = "" : endStr = "" : strReplace = ""
        clsDataset.selectSalute()
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
            startStr = clsDataset.senderCode & vbCr & vbCr
        End If
        retriveDatas(formatId)
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
            endStr = endStr & vbCr & vbCr & clsDataset.senderCode
        End If
        Return True
    End Function

    'To retrieve the amount and content of miscfeesCollection
    Public Function retriveDatas(ByVal formatId As Long)
        Dim empSql As String
        ' Rows are read in SlOrder so that the message parts keep the order the user arranged.
        empSql = "SELECT * FROM dbo.CustomFormatDet WHERE FormatId=" & formatId & " ORDER BY SlOrder"
        Dim objCmd As New SqlClient.SqlCommand
        Dim objbr As New SqlClient.SqlDataAdapter
        Dim objDS As New DataSet
        Dim string1 As Integer
        objCmd = New SqlClient.SqlCommand(empSql, conMember)
        objbr = New SqlClient.SqlDataAdapter(objCmd)
        objbr.Fill(objDS)
        ' The first row with ContentsId 2 ("Content") divides the format. Its text goes to
        ' strReplace, rows before it go to startStr and rows after it go to endStr. For example,
        ' Text 1 "Dear", Name, Content "Fee received", Amount gives startStr " Dear {MemberName}",
        ' strReplace "Fee received" and endStr " {BillAmount}". Ids below 9 add stored text, and
        ' ids above 8 add a placeholder token.
        For i As Integer = 0 To objDS.Tables(0).Rows.Count - 1
            If objDS.Tables(0).Rows(i)("ContentsId") = 2 Then
                strReplace = objDS.Tables(0).Rows(i)("Contents")
                string1 = 1
            Else
                If string1 = 0 Then
                    If objDS.Tables(0).Rows(i)("ContentsId") < 9 Then
                        startStr = startStr & " " & objDS.Tables(0).Rows(i)("Contents")
                    End If
                    If objDS.Tables(0).Rows(i)("ContentsId") > 8 Then
                        startStr = startStr & " " & SmsShowFormat(objDS.Tables(0).Rows(i)("ContentsId"))
                    End If
                Else
                    If objDS.Tables(0).Rows(i)("ContentsId") < 9 Then
                        endStr = endStr & " " & objDS.Tables(0).Rows(i)("Contents")
                    End If
                    If objDS.Tables(0).Rows(i)("ContentsId") > 8 Then
                        endStr = endStr & " " & SmsShowFormat(objDS.Tables(0).Rows(i)("ContentsId"))
                    End If
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' These tokens match the column names that fillSMSDetails fills in dtSMS. For ids 12 and 16
    ''' they differ from the {Name} and {Amount} tokens that SMSFormat writes into the preview. Ids
    ''' outside 9 to 16 return Nothing.
    ''' </summary>
    Private Function SmsShowFormat(ByVal contentsId As Integer) As String
        If contentsId = 9 Then Return "{BillNo} " 'BillNo
        If contentsId = 10 Then Return "{BillDateTime}" 'BillDateTime
        If contentsId = 11 Then Return "{MembershipNo}" 'MembershipNo
        If contentsId = 12 Then Return "{MemberName}" 'MemberName
        If contentsId = 13 Then Return "{Information4}" 'Information4
        If contentsId = 14 Then Return "{Information5}" 'Information5
        If contentsId = 15 Then Return "{Information6}" 'Information6
        If contentsId = 16 Then Return "{BillAmount}" 'BillAmount 
    End Function

    Private Sub fillSMSDetails()
        Dim dtMembers As New DataTable
        dtMembers = memberDetails()

        ' New rows are addressed as dtSMS.Rows(i), so dtSMS must start empty for row i to line up
        ' with member row i.
        For i As Integer = 0 To dtMembers.Rows.Count - 1
            dtSMS.Rows.Add()
            dtSMS.Rows(i)("BillNo") = dtMembers.Rows(i)("BillNo")
            dtSMS.Rows(i)("BillDateTime") = dtMembers.Rows(i)("BillDateTime")
            dtSMS.Rows(i)("MembershipNo") = dtMembers.Rows(i)("MembershipNo")
            dtSMS.Rows(i)("MemberName") = dtMembers.Rows(i)("MemberName")
            dtSMS.Rows(i)("Information4") = dtMembers.Rows(i)("Information4")
            dtSMS.Rows(i)("Information5") = dtMembers.Rows(i)("Information5")
            dtSMS.Rows(i)("Information6") = dtMembers.Rows(i)("Information6")
            dtSMS.Rows(i)("BillAmount") = dtMembers.Rows(i)("BillAmount")
            dtSMS.Rows(i)("MemberId") = dtMembers.Rows(i)("MemberId")
            ' MobileNo is stored through ToString, so a database null becomes an empty string.
            dtSMS.Rows(i)("MobileNo") = dtMembers.Rows(i)("MobileNo").ToString
            ' The message text, mobile count, message length and part count start at fixed values
            ' for each recipient.
            dtSMS.Rows(i)("SMS") = ""
            dtSMS.Rows(i)("MobCount") = 1
            dtSMS.Rows(i)("MsgLen") = 0
            dtSMS.Rows(i)("MsgCount") = 0
        Next
    End Sub


End Class
