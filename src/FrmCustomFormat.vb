' Lets a user define text formats, either as one free text with `{Field}` placeholders or as an
' ordered list of fixed texts and member fields, and stores them in CustomFormat and
' CustomFormatDet over the shared connection conMember. The tab index of tbSMSFormat picks the
' mode: 0 is the common-text method and lists only formats without detail rows, 1 is the
' field-list method and lists only formats with detail rows. Choosing a format in cmbFormat loads
' it through showCustomContent and switches to edit mode. Save and delete run inside one
' SqlTransaction. refreshForm returns the form to new mode and is called after nearly every
' action.
Imports System.Data.SqlClient
Public Class FrmCustomFormat
    ''' <summary>
    ''' Caption passed to changeMode and to the confirmation dialogs; the delete paths also write it
    ''' back to the window title.
    ''' </summary>
    Private Const cnstFrmCaption = "Custom Format"

    ''' <summary>
    ''' formatId receives the id given out by saveCustomFormat. formtID holds the id of the format
    ''' loaded by showCustomContent, and delete and edit-save use it. refreshForm sets both to -1.
    ''' </summary>
    Private formatId As Long
    Private formtID As Long
    Private positionIndex As Integer
    Private editMode As Boolean
    Private commonformatText As String
    ''' <summary>
    ''' Only displayFlag and cnt are read or written below; displayFlag = 0 makes showCustomContent
    ''' fill the common text box.
    ''' </summary>
    Private messageId As Long
    Private displayFlag As Integer
    Private cnt As Integer

    ''' <summary>
    ''' Startup sequence: set the window icon, then put every control into the empty new-mode state.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Fills cmbFormat with the formats that suit the current tab. Tab 0 gets formats with no
    ''' CustomFormatDet rows and tab 1 gets formats with at least one. Rows whose FormName is set
    ''' are left out in both cases. tbSMSFormat_SelectedIndexChanged repeats the same two queries.
    ''' </summary>
    Private Sub initCombo()
        If tbSMSFormat.SelectedIndex = 0 Then
            ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormatId not in (select distinct FormatId from CustomFormatDet) and FormName is null", cmbFormat, conMember, False, False, 2, "")
        Else
            ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormatId  in (select distinct FormatId from CustomFormatDet) and FormName is null", cmbFormat, conMember, False, False, 2, "")
        End If

    End Sub
    ''' <summary>
    ''' Resets the form to new mode. Clearing the combo and the selected list also drops what
    ''' showCustomContent loaded, and the -1 ids mean no loaded format remains for delete.
    ''' </summary>
    Private Sub refreshForm()
        uTxtClear(txtCommonFormat, txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5)
        uTxtClear(txtFormat6, txtFormat7, txtFormat8)
        cmbFormat.Text = ""
        cmbFormat.Focus()
        ' changeMode returns the mode it set, which is False (new) here; isSavable and isDeletable
        ' both branch on it.
        editMode = changeMode(Me, cnstFrmCaption, False)
        formatId = -1
        formtID = -1

        ' This can raise cmbFormat_SelectedIndexChanged, which calls refreshForm again when the
        ' index is -1. The nested call finds the index already at -1, so the recursion stops
        ' there.
        cmbFormat.SelectedIndex = -1
        chkSelectedContents.Items.Clear()
        ' Highlights the first entry of the available-contents list; this selects an entry and
        ' ticks nothing.
        chkContents.SelectedIndex = 0
        selectDefault()
    End Sub
    ''' <summary>
    ''' Loads the five configurable captions from the registry into globals and shows them on the
    ''' Information buttons. The buttons still insert the fixed `{InformationN}` token whatever
    ''' caption they show.
    ''' </summary>
    Private Sub selectDefault()
        gInfo1Caption = getRegistry("INFORMATION1CAPTION")
        gInfo2Caption = getRegistry("INFORMATION2CAPTION")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")

        ' In Visual Basic a string compared with Nothing is also equal when it is empty, so a
        ' blank registry value falls back to the default caption as well.
        If gInfo1Caption = Nothing Then
            gInfo1Caption = "Information1"
        End If
        If gInfo2Caption = Nothing Then
            gInfo2Caption = "Information2"
        End If
        If gInfo4Caption = Nothing Then
            gInfo4Caption = "Information4"
        End If
        If gInfo5Caption = Nothing Then
            gInfo5Caption = "Information5"
        End If
        If gInfo6Caption = Nothing Then
            gInfo6Caption = "Information6"
        End If

        tlSubInfm1.Text = gInfo1Caption
        tlSubInfm2.Text = gInfo2Caption
        tlSubInfm4.Text = gInfo4Caption
        tlSubInfm5.Text = gInfo5Caption
        tlSubInfm6.Text = gInfo6Caption
    End Sub

#Region "SaveCustom"
    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, which shows a message and moves
    ''' focus. Most checks apply to tab 1 only. The label-to-box mapping is "Text 1" to txtFormat1,
    ''' "Content" to txtFormat2, then "Text 2" through "Text 7" to txtFormat3 through txtFormat8.
    ''' </summary>
    Private Function isSavable() As Boolean
        If String.IsNullOrWhiteSpace(cmbFormat.Text) Then
            uMsgE("Enter Format")
            cmbFormat.Focus()
            Return False
        ElseIf String.IsNullOrWhiteSpace(Trim(txtCommonFormat.Text)) And tbSMSFormat.SelectedIndex = 0 Then
            uMsgE(" Enter Text")
            txtCommonFormat.Clear()
            txtCommonFormat.Focus()
            Return False
        ElseIf String.IsNullOrWhiteSpace(txtFormat2.Text) And tbSMSFormat.SelectedIndex = 1 Then
            uMsgE("Enter Content")
            txtFormat2.Focus()
            Return False
        ElseIf chkSelectedContents.Items.Count = 0 And tbSMSFormat.SelectedIndex = 1 Then
            uMsgE(" Select contents to Save")
            chkContents.Focus()
            Return False

        ElseIf tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Content") = False Then
            ' The selected list must also contain the "Content" entry, so the content text is
            ' always part of the built format.
            uMsgE("Add Content to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not (String.IsNullOrEmpty(txtFormat1.Text)) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 1") = False Then
            ' From here to the "Text 7" check, any filled text box needs its label in the selected
            ' list. Otherwise the text would be dropped, because saveCustomFormat and SmsFormat
            ' only read boxes whose label is listed.
            uMsgE("Add Text 1 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat2.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Content") = False Then
            uMsgE("Add Content to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat3.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 2") = False Then
            uMsgE("Add Text 2 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat4.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 3") = False Then
            uMsgE("Add Text 3 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat5.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 4") = False Then
            uMsgE("Add Text 4 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat6.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 5") = False Then
            uMsgE("Add Text 5 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat7.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 6") = False Then
            uMsgE("Add Text 6 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf Not String.IsNullOrEmpty(txtFormat8.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 7") = False Then
            uMsgE("Add Text 7 to Selected Contents")
            chkContents.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat1.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 1") Then
            ' The reverse rule: each listed text label needs its box filled. For example, listing
            ' "Text 3" with txtFormat4 empty stops here.
            uMsgE("Enter Text 1")
            txtFormat1.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat2.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Content") Then
            uMsgE("Enter Content ")
            txtFormat2.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat3.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 2") Then
            uMsgE("Enter Text 2 ")
            txtFormat3.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat4.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 3") Then
            uMsgE("Enter Text 3 ")
            txtFormat4.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat5.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 4") Then
            uMsgE("Enter Text 4 ")
            txtFormat5.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat6.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 5") Then
            uMsgE("Enter Text 5 ")
            txtFormat6.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat7.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 6") Then
            uMsgE("Enter Text 6 ")
            txtFormat7.Focus()
            Return False

        ElseIf String.IsNullOrEmpty(txtFormat8.Text) And tbSMSFormat.SelectedIndex = 1 And chkSelectedContents.Items.Contains("Text 7") Then
            uMsgE("Enter Text 7 ")
            txtFormat8.Focus()
            Return False

        ElseIf isExistingFormatName(cmbFormat.Text, Nothing) And Not editMode Then
            uMsgExists(cmbFormat.Text)
            cmbFormat.Text = ""
            cmbFormat.Focus()
            Return False
        ElseIf isExistingFormatName(cmbFormat.Text, If(cmbFormat.SelectedValue, DBNull.Value)) And editMode Then
            uMsgExists(cmbFormat.Text)
            cmbFormat.Text = ""
            cmbFormat.Focus()
            Return False

        ElseIf SmsFormat() = Nothing And tbSMSFormat.SelectedIndex = 1 Then
            txtFormat2.Focus()
            Return False
        Else
            Return True

        End If
    End Function

    ''' <summary>
    ''' Returns True when a CustomFormat row has this exact name. If an exclusion id is given, a row
    ''' with that id does not count. ExecuteScalar gives Nothing when no row matches, and CInt turns
    ''' that into 0, so the result is False.
    ''' </summary>
    Private Function isExistingFormatName(ByVal formatName As String, ByVal excludeFormatId As Object) As Boolean
        Dim Cmd As New SqlCommand
        Dim strQuery As String = "select 1 from CustomFormat where FormatName=@FormatName"
        Cmd.Parameters.AddWithValue("@FormatName", formatName)
        ' Only a value of Nothing skips the extra filter; DBNull is added as a parameter value.
        If excludeFormatId IsNot Nothing Then
            strQuery &= " AND FormatId<>@FormatId"
            Cmd.Parameters.AddWithValue("@FormatId", excludeFormatId)
        End If
        Cmd.CommandText = strQuery
        Cmd.Connection = conMember
        If CInt(Cmd.ExecuteScalar) = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs `select 1` against the given table expression and where clause joined as text. It
    ''' returns True when at least one row exists. The default clause "1=1" makes this a check that
    ''' the table holds any row.
    ''' </summary>
    Private Function isExistingRecord(ByVal strTableName As String, Optional ByVal strWhereClause As String = "1=1") As Boolean
        Dim Cmd As New SqlCommand
        Dim strQuery As String = "select 1 from " & strTableName & "  where " & strWhereClause
        Cmd.CommandText = strQuery
        Cmd.Connection = conMember
        If CInt(Cmd.ExecuteScalar) = 1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the current format inside the caller's transaction. In edit mode the old header and
    ''' detail rows are deleted first, and the format is then inserted again under a newly allocated
    ''' id. That means an edited format does not keep its old FormatId.
    ''' </summary>
    Private Sub saveCustomFormat(ByVal transOb As SqlTransaction)

        ' The hashtable is reused for every row and must be cleared between saves. Hashtable.Add
        ' throws if the same key is added twice.
        Dim hsSI As New Hashtable        ' hashtable holds field names and data to be stored

        If editMode Then
            ' Detail rows are deleted before the header, in the same order deleteCustomFormat
            ' uses.
            deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, transOb)
            deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, transOb)

        End If
        formatId = getNewUnreservedId("FormatId", "CustomFormat", conMember, transOb)
        ' Publishing the new id keeps the global pointer valid after an edit, since the old id no
        ' longer exists.
        gSelCustomFormatID = formatId

        hsSI.Add("FormatId", formatId)
        hsSI.Add("FormatName", strSQL(cmbFormat.Text))
        hsSI.Add("FormName", DBNull.Value)

        ' Tab 0 stores the typed common text. Tab 1 stores the text built from the list, so both
        ' methods keep a ready-made CustomContent.
        If tbSMSFormat.SelectedIndex = 0 Then
            hsSI.Add("CustomContent", strSQL(txtCommonFormat.Text))
        Else
            hsSI.Add("CustomContent", strSQL(SmsFormat))
        End If

        saveRecords("CustomFormat", hsSI, "", conMember, transOb)
        hsSI.Clear()
        Dim i As Integer
        If chkSelectedContents.Items.Count <> 0 Then
            ' One CustomFormatDet row per list entry, in display order. For example, the list
            ' ["Name", "Text 1"] gives a row with ContentsId 11 and SlOrder 1, then a row with
            ' ContentsId 1, SlOrder 2 and Contents taken from txtFormat1. This id mapping must
            ' stay the same as the one in showCustomContent.
            For i = 0 To chkSelectedContents.Items.Count - 1


                ' Ids 1 to 8 are the free-text entries and also store their box text in Contents.
                ' Ids 9 and above store only the id.
                If chkSelectedContents.Items(i).ToString = "Text 1" Then
                    hsSI.Add("ContentsId", 1)
                    hsSI.Add("Contents", strSQL(txtFormat1.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Content" Then
                    hsSI.Add("ContentsId", 2)
                    hsSI.Add("Contents", strSQL(txtFormat2.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Text 2" Then
                    hsSI.Add("ContentsId", 3)
                    hsSI.Add("Contents", strSQL(txtFormat3.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Text 3" Then
                    hsSI.Add("ContentsId", 4)
                    hsSI.Add("Contents", strSQL(txtFormat4.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Text 4" Then
                    hsSI.Add("ContentsId", 5)
                    hsSI.Add("Contents", strSQL(txtFormat5.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Text 5" Then
                    hsSI.Add("ContentsId", 6)
                    hsSI.Add("Contents", strSQL(txtFormat6.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Text 6" Then
                    hsSI.Add("ContentsId", 7)
                    hsSI.Add("Contents", strSQL(txtFormat7.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Text 7" Then
                    hsSI.Add("ContentsId", 8)
                    hsSI.Add("Contents", strSQL(txtFormat8.Text))
                End If

                If chkSelectedContents.Items(i).ToString = "Membership No" Then
                    hsSI.Add("ContentsId", 9)
                End If
                If chkSelectedContents.Items(i).ToString = "Salutation" Then
                    hsSI.Add("ContentsId", 10)
                End If

                If chkSelectedContents.Items(i).ToString = "Name" Then
                    hsSI.Add("ContentsId", 11)
                End If

                ' "Address" is the label hidefields uses for member type "O". It maps to the same
                ' id 12 as "Permanent Address", and it loads back as "Permanent Address".
                If chkSelectedContents.Items(i).ToString = "Permanent Address" Or chkSelectedContents.Items(i).ToString = "Address" Then
                    hsSI.Add("ContentsId", 12)
                End If

                If chkSelectedContents.Items(i).ToString = "Present Address" Then
                    hsSI.Add("ContentsId", 13)
                End If

                If chkSelectedContents.Items(i).ToString = "Area" Then
                    hsSI.Add("ContentsId", 14)
                End If

                If chkSelectedContents.Items(i).ToString = "District" Then
                    hsSI.Add("ContentsId", 15)
                End If

                If chkSelectedContents.Items(i).ToString = "DOB" Then
                    hsSI.Add("ContentsId", 16)
                End If

                If chkSelectedContents.Items(i).ToString = "Off.Address" Then
                    hsSI.Add("ContentsId", 17)
                End If

                If chkSelectedContents.Items(i).ToString = "Designation" Then
                    hsSI.Add("ContentsId", 18)
                End If
                If chkSelectedContents.Items(i).ToString = "Qualification" Then
                    hsSI.Add("ContentsId", 19)
                End If
                If chkSelectedContents.Items(i).ToString = "Blood Group" Then
                    hsSI.Add("ContentsId", 20)
                End If
                If chkSelectedContents.Items(i).ToString = "Mobile No" Then
                    hsSI.Add("ContentsId", 21)
                End If
                If chkSelectedContents.Items(i).ToString = "Phone No" Then
                    hsSI.Add("ContentsId", 22)
                End If
                If chkSelectedContents.Items(i).ToString = "Off.Phone No" Then
                    hsSI.Add("ContentsId", 23)
                End If
                If chkSelectedContents.Items(i).ToString = "Religion" Then
                    hsSI.Add("ContentsId", 24)
                End If
                If chkSelectedContents.Items(i).ToString = "Caste" Then
                    hsSI.Add("ContentsId", 25)
                End If
                If chkSelectedContents.Items(i).ToString = "Email" Then
                    hsSI.Add("ContentsId", 26)
                End If
                If chkSelectedContents.Items(i).ToString = "Occupation" Then
                    hsSI.Add("ContentsId", 27)
                End If
                If chkSelectedContents.Items(i).ToString = "Member Type" Then
                    hsSI.Add("ContentsId", 28)
                End If
                If chkSelectedContents.Items(i).ToString = "Date of Joining" Then
                    hsSI.Add("ContentsId", 29)
                End If
                ' An entry that matches none of the labels is still written, with only SlOrder and
                ' FormatId. SlOrder is one-based, so list index 0 becomes 1.
                hsSI.Add("SlOrder", i + 1)
                hsSI.Add("FormatId", formatId)
                saveRecords("CustomFormatDet", hsSI, "", conMember, transOb)
                hsSI.Clear()

            Next
        End If
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Delete is allowed only while a loaded format is in edit mode.
    ''' </summary>
    Private Function isDeletable() As Boolean
        If Not editMode Then
            uMsgD("in 'New' Mode")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Public entry point used to cut the form down for member type "O". It hides the
    ''' member-specific placeholder buttons, relabels the permanent-address button to "Address", and
    ''' replaces the available list with the reduced set below. Any other value leaves the form
    ''' unchanged.
    ''' </summary>
    Public Sub hidefields(ByVal MemberType As String)
        If MemberType = "O" Then
            tlSubSalutaion.Visible = False
            tlsubPresentAddress.Visible = False
            tlSubAddressPermanent.Text = "Address"
            tlsubDOB.Visible = False
            tlSubOffAddress.Visible = False
            tlSubDesignation.Visible = False
            tlSubQualification.Visible = False
            tlSubBloodGrp.Visible = False
            tlSubMobNo.Visible = False
            tlsubOffPhNo.Visible = False
            tlSubReligion.Visible = False
            tlSubCaste.Visible = False
            tlSubEmail.Visible = False
            tlSubOccupation.Visible = False
            ' The entries are rebuilt from scratch. Only these labels can then be added, and each
            ' still matches a label in saveCustomFormat and SmsFormat.
            chkContents.Items.Clear()
            chkContents.Items.Add("Membership No")
            chkContents.Items.Add("Name")
            chkContents.Items.Add("Address")
            chkContents.Items.Add("Area")
            chkContents.Items.Add("District")
            chkContents.Items.Add("Phone No")
            chkContents.Items.Add("Member Type")
            chkContents.Items.Add("Date of Joining")
            chkContents.Items.Add("Text 1")
            chkContents.Items.Add("Content")
            chkContents.Items.Add("Text 2")
            chkContents.Items.Add("Text 3")
            chkContents.Items.Add("Text 4")
            chkContents.Items.Add("Text 5")
            chkContents.Items.Add("Text 6")
            chkContents.Items.Add("Text 7")
        End If
    End Sub
    ''' <summary>
    ''' Deletes the loaded format, detail rows first, using formtID. The caller owns the transaction
    ''' and the commit.
    ''' </summary>
    Private Sub deleteCustomFormat(ByVal transOb As SqlTransaction)

        deleteRecords("CustomFormatDet", "FormatId=" & formtID, conMember, transOb)
        deleteRecords("CustomFormat", "FormatId=" & formtID, conMember, transOb)
    End Sub
#End Region

#Region "Show"
    ''' <summary>
    ''' Loads the format selected in cmbFormat. Tab 0 reads the header row. Tab 1 reads the detail
    ''' rows and rebuilds the selected list and the text boxes from each ContentsId. The caller
    ''' clears the boxes and the list before this runs.
    ''' </summary>
    Private Sub showCustomContent()
        Dim strContentQuery As String
        Dim strContentMthd2Query As String
        Dim cmd1 As New SqlCommand
        Dim cmd2 As New SqlCommand
        Dim da1 As New SqlDataAdapter
        Dim da2 As New SqlDataAdapter
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        'Method wise - Common Content indexing method
        If tbSMSFormat.SelectedIndex = 0 Then
            ' Rows(0) is read without a count check. The combo only lists existing CustomFormat
            ' ids, so a selected value normally has its row.
            strContentQuery = "select CustomContent,FormatName,FormatId from dbo.CustomFormat where FormatId=" & strSQL(cmbFormat.SelectedValue)
            cmd1 = New SqlCommand(strContentQuery, conMember)
            da1 = New SqlDataAdapter(cmd1)
            da1.Fill(ds1)
            formtID = ds1.Tables(0).Rows(0).Item("FormatId")
            ' When displayFlag is not zero, only the name is shown and the common text box is left
            ' empty.
            If displayFlag = 0 Then
                txtCommonFormat.Text = ds1.Tables(0).Rows(0).Item("CustomContent")
                cmbFormat.Text = ds1.Tables(0).Rows(0).Item("FormatName")
            Else
                uTxtClear(txtCommonFormat)
                cmbFormat.Text = ds1.Tables(0).Rows(0).Item("FormatName")
            End If

        Else
            'Method wise - Different Fields
            strContentMthd2Query = "select FormatId,ContentsId,Contents,SlOrder from CustomFormatDet where FormatId=" & strSQL(cmbFormat.SelectedValue)
            ' On tab 1 the combo only lists formats with at least one detail row, which is why
            ' Rows(0) below is assumed to exist.
            cmd2 = New SqlCommand(strContentMthd2Query, conMember)
            da2 = New SqlDataAdapter(cmd2)
            da2.Fill(ds2)
            cnt = ds2.Tables(0).Rows.Count
            formtID = ds2.Tables(0).Rows(0).Item("FormatId")
            ' Each row adds one entry to chkSelectedContents, so the list order follows the order
            ' the rows come back in. Ids 1 to 8 also restore the text into their box.
            For i = 0 To ds2.Tables(0).Rows.Count - 1
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 1 Then
                    txtFormat1.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 1")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 2 Then
                    txtFormat2.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Content")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 3 Then
                    txtFormat3.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 2")
                End If

                If ds2.Tables(0).Rows(i).Item("ContentsId") = 4 Then
                    txtFormat4.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 3")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 5 Then
                    txtFormat5.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 4")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 6 Then
                    txtFormat6.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 5")
                End If

                If ds2.Tables(0).Rows(i).Item("ContentsId") = 7 Then
                    txtFormat7.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 6")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 8 Then
                    txtFormat8.Text = ds2.Tables(0).Rows(i).Item("Contents")
                    chkSelectedContents.Items.Add("Text 7")
                End If
                ' From id 9 on, only the list label is restored. This mirrors the mapping in
                ' saveCustomFormat, and id 12 comes back as "Permanent Address".
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 9 Then
                    chkSelectedContents.Items.Add("Membership No")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 10 Then
                    chkSelectedContents.Items.Add("Salutation")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 11 Then
                    chkSelectedContents.Items.Add("Name")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 12 Then
                    chkSelectedContents.Items.Add("Permanent Address")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 13 Then
                    chkSelectedContents.Items.Add("Present Address")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 14 Then
                    chkSelectedContents.Items.Add("Area")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 15 Then
                    chkSelectedContents.Items.Add("District")
                End If

                If ds2.Tables(0).Rows(i).Item("ContentsId") = 16 Then
                    chkSelectedContents.Items.Add("DOB")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 17 Then
                    chkSelectedContents.Items.Add("Off.Address")
                End If

                If ds2.Tables(0).Rows(i).Item("ContentsId") = 18 Then
                    chkSelectedContents.Items.Add("Designation")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 19 Then
                    chkSelectedContents.Items.Add("Qualification")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 20 Then
                    chkSelectedContents.Items.Add("Blood Group")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 21 Then
                    chkSelectedContents.Items.Add("Mobile No")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 22 Then
                    chkSelectedContents.Items.Add("Phone No")

                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 23 Then
                    chkSelectedContents.Items.Add("Off.Phone No")

                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 24 Then
                    chkSelectedContents.Items.Add("Religion")
                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 25 Then
                    chkSelectedContents.Items.Add("Caste")
                End If

                If ds2.Tables(0).Rows(i).Item("ContentsId") = 26 Then
                    chkSelectedContents.Items.Add("Email")

                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 27 Then
                    chkSelectedContents.Items.Add("Occupation")

                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 28 Then
                    chkSelectedContents.Items.Add("Member Type")

                End If
                If ds2.Tables(0).Rows(i).Item("ContentsId") = 29 Then
                    chkSelectedContents.Items.Add("Date of Joining")

                End If
            Next
        End If

    End Sub
#End Region

#Region "Insert contents"
    ''' <summary>
    ''' Inserts strContent at the caret of the common text box, with a space on each side, and puts
    ''' the caret after the trailing space. For example, with "Hi there", the caret at 2 and
    ''' "{Name}" (length 6), the result is "Hi {Name}  there" and the caret moves to 2 + 6 + 2 = 10.
    ''' </summary>
    Public Sub currentCursorPosition(ByVal strContent As String, ByVal contentlen As Integer)

        Dim selPos As Integer = txtCommonFormat.SelectionStart

        Dim textLen As Integer = txtCommonFormat.Text.Length

        Dim leftPart As String = txtCommonFormat.Text.Substring(0, selPos)

        ' The right part runs from the caret to the end; its length is the total length minus the
        ' caret index.
        Dim rightPart As String = txtCommonFormat.Text.Substring(selPos, textLen - selPos)

        txtCommonFormat.Text = leftPart & " " & strContent & " " & rightPart

        txtCommonFormat.SelectionStart = selPos + contentlen + 2

    End Sub


    ''' <summary>
    ''' Returns True as soon as any entry is ticked. If none is ticked, or the list is empty, the
    ''' function ends without a Return and gives the Boolean default False.
    ''' </summary>
    Private Function isContentSelected(ByVal chk As CheckedListBox) As Boolean
        With chk
            Dim i As Integer
            ' Nothing converts to 0 here, so this tests for a non-empty list.
            If .Items.Count <> Nothing Then
                For i = 0 To .Items.Count - 1
                    If .GetItemChecked(i) Then
                        Return True

                    End If
                Next
            End If
        End With
    End Function
#End Region

#Region "Add Contents"
    ''' <summary>
    ''' Guard for the Add button: at least one available entry must be ticked.
    ''' </summary>
    Private Function IsAddable() As Boolean
        If isContentSelected(chkContents) = False Then
            uMsgE("Select Contents")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies each ticked available entry to the end of the selected list and unticks it at the
    ''' source. Entries stay in the available list, so the same label can be added more than once.
    ''' </summary>
    Private Sub AddContents()
        Dim i As Integer

        If chkContents.Items.Count <> Nothing Then
            For i = 0 To chkContents.Items.Count - 1

                If chkContents.GetItemChecked(i) Then
                    chkSelectedContents.Items.Add(chkContents.Items.Item(i))
                    chkContents.SetItemChecked(i, False)
                End If
            Next

        End If

    End Sub
#End Region

#Region "Remove Contents"

    ''' <summary>
    ''' Removes every ticked entry from the selected list. The index only moves forward when nothing
    ''' was removed, because a removal shifts the later entries down by one. For example, with [A✓,
    ''' B✓, C], A is removed at index 0, then B at index 0, then C is kept and the loop ends.
    ''' </summary>
    Private Sub removeSelectedContents()
        Dim i As Integer
        If chkSelectedContents.Items.Count <> Nothing Then
            While i <= chkSelectedContents.Items.Count - 1
                If chkSelectedContents.GetItemChecked(i) Then
                    chkSelectedContents.Items.Remove(chkSelectedContents.Items(i))
                Else
                    i = i + 1
                End If
            End While

        End If

    End Sub
    ''' <summary>
    ''' Guard for the Remove button: at least one selected entry must be ticked.
    ''' </summary>
    Private Function isRemove() As Boolean
        If isContentSelected(chkSelectedContents) = False Then
            uMsgE("Select Contents")
            Return False
        End If
        Return True

    End Function
#End Region

#Region "Positioning"
    ''' <summary>
    ''' Moves the highlighted entry one place up. It swaps the entry texts and their check states,
    ''' then moves the highlight with the entry. For example, [A, B, C] with B highlighted becomes
    ''' [B, A, C] with B highlighted at index 0.
    ''' </summary>
    Private Sub up()
        Dim i As Integer
        Dim c1 As Integer
        Dim c2 As Integer
        If chkSelectedContents.Items.Count <> Nothing Then

            For i = 0 To chkSelectedContents.Items.Count - 1
                If chkSelectedContents.GetSelected(i) = True Then
                    ' The top check uses SelectedIndex, not i. The highlighted entry at index 0 is
                    ' therefore never moved.
                    If chkSelectedContents.SelectedIndex <> 0 Then
                        Dim swapItem As String = chkSelectedContents.Items(i - 1)
                        ' Check states belong to positions, not texts, so they are read before the
                        ' swap and reapplied afterwards.
                        If chkSelectedContents.GetItemCheckState(i) = CheckState.Checked Then
                            c1 = 1   'c1 checked
                        End If

                        If chkSelectedContents.GetItemCheckState(i - 1) = CheckState.Checked Then
                            c2 = 1 'c2 checked
                        End If

                        chkSelectedContents.Items.Item(i - 1) = chkSelectedContents.Items.Item(i)
                        chkSelectedContents.Items.Item(i) = swapItem
                        ' Moving the highlight to i - 1 keeps the moved entry selected. That index
                        ' has already been passed, so the loop does not move it again.
                        chkSelectedContents.SetSelected(i - 1, True)

                        If c1 = 1 Then
                            chkSelectedContents.SetItemChecked(i - 1, True)
                        Else
                            chkSelectedContents.SetItemChecked(i - 1, False)
                        End If

                        If c2 = 1 Then
                            chkSelectedContents.SetItemChecked(i, True)
                        Else
                            chkSelectedContents.SetItemChecked(i, False)
                        End If


                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves the highlighted entry one place down in the same way as up, swapping its text and
    ''' check state with the next entry.
    ''' </summary>
    Private Sub down()
        Dim i As Integer
        Dim c1 As Integer
        Dim c2 As Integer
        If chkSelectedContents.Items.Count <> Nothing Then

            For i = 0 To chkSelectedContents.Items.Count - 1
                If chkSelectedContents.GetSelected(i) = True Then
                    ' The highlighted entry in the last position cannot move down.
                    If chkSelectedContents.SelectedIndex <> chkSelectedContents.Items.Count - 1 Then
                        Dim swapItem As String = chkSelectedContents.Items(i + 1)
                        If chkSelectedContents.GetItemCheckState(i) = CheckState.Checked Then
                            c1 = 1

                        End If
                        If chkSelectedContents.GetItemCheckState(i + 1) = CheckState.Checked Then
                            c2 = 1

                        End If
                        chkSelectedContents.Items.Item(i + 1) = chkSelectedContents.Items.Item(i)

                        chkSelectedContents.Items.Item(i) = swapItem
                        chkSelectedContents.SetSelected(i + 1, True)

                        If c1 = 1 Then
                            chkSelectedContents.SetItemChecked(i + 1, True)
                        Else
                            chkSelectedContents.SetItemChecked(i + 1, False)
                        End If
                        If c2 = 1 Then
                            chkSelectedContents.SetItemChecked(i, True)
                        Else
                            chkSelectedContents.SetItemChecked(i, False)
                        End If

                        ' The moved entry now sits at i + 1 and is still highlighted. Skipping
                        ' that index stops the loop from pushing the same entry down again on each
                        ' pass.
                        i = i + 1

                    End If
                End If
            Next

        End If

    End Sub
#End Region

#Region "Next Format Prev Format"
    ''' <summary>
    ''' Steps to the previous format. The change in selection loads it through
    ''' cmbFormat_SelectedIndexChanged. At index 0 nothing happens.
    ''' </summary>
    Private Sub prev()

        If cmbFormat.SelectedIndex = 0 Then
            Exit Sub
        End If

        cmbFormat.SelectedIndex = cmbFormat.SelectedIndex - 1

    End Sub

    ''' <summary>
    ''' Steps to the next format, and loads it the same way. With nothing selected and at least one
    ''' item, the index goes from -1 to 0. With an empty combo, -1 equals Count - 1, so nothing
    ''' happens.
    ''' </summary>
    Private Sub nextformat()
        If cmbFormat.SelectedIndex = cmbFormat.Items.Count - 1 Then
            Exit Sub
        End If

        cmbFormat.SelectedIndex = cmbFormat.SelectedIndex + 1
    End Sub

#End Region

#Region "SMS Format"
    ''' <summary>
    ''' Builds the stored and previewed text from the selected list in order. Free-text entries add
    ''' a space plus the box text. Field entries add " {Token} ". For example, ["Text 1" = "Dear",
    ''' "Name"] gives " Dear {Name} ". The tokens match the ones the placeholder buttons insert.
    ''' </summary>
    Private Function SmsFormat() As String
        Dim i As Integer
        Dim strDisplayFormat As String = ""
        If chkSelectedContents.Items.Count <> Nothing Then
            For i = 0 To chkSelectedContents.Items.Count - 1


                If chkSelectedContents.Items(i).ToString = "Text 1" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat1.Text
                End If
                If chkSelectedContents.Items(i).ToString = "Content" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat2.Text
                End If
                If chkSelectedContents.Items(i).ToString = "Text 2" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat3.Text
                End If

                If chkSelectedContents.Items(i).ToString = "Text 3" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat4.Text
                End If

                If chkSelectedContents.Items(i).ToString = "Text 4" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat5.Text
                End If

                If chkSelectedContents.Items(i).ToString = "Text 5" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat6.Text
                End If

                If chkSelectedContents.Items(i).ToString = "Text 6" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat7.Text
                End If

                If chkSelectedContents.Items(i).ToString = "Text 7" Then
                    strDisplayFormat = strDisplayFormat + " " + txtFormat8.Text
                End If


                If chkSelectedContents.Items(i).ToString = "Membership No" Then
                    strDisplayFormat = strDisplayFormat & " {MembershipNo} "
                End If
                If chkSelectedContents.Items(i).ToString = "Salutation" Then
                    strDisplayFormat = strDisplayFormat & " {Salutation} "
                End If

                If chkSelectedContents.Items(i).ToString = "Name" Then
                    strDisplayFormat = strDisplayFormat & " {Name} "
                End If

                If chkSelectedContents.Items(i).ToString = "Permanent Address" Or chkSelectedContents.Items(i).ToString = "Address" Then
                    strDisplayFormat = strDisplayFormat & " {PermanentAddress} "
                End If

                If chkSelectedContents.Items(i).ToString = "Present Address" Then
                    strDisplayFormat = strDisplayFormat & " {PresentAddress} "
                End If

                If chkSelectedContents.Items(i).ToString = "Area" Then
                    strDisplayFormat = strDisplayFormat & " {Area} "
                End If

                If chkSelectedContents.Items(i).ToString = "District" Then
                    strDisplayFormat = strDisplayFormat & " {District} "
                End If

                If chkSelectedContents.Items(i).ToString = "DOB" Then
                    strDisplayFormat = strDisplayFormat & " {DOB} "
                End If

                If chkSelectedContents.Items(i).ToString = "Off.Address" Then
                    strDisplayFormat = strDisplayFormat & " {OffAddress} "
                End If
                If chkSelectedContents.Items(i).ToString = "Designation" Then
                    strDisplayFormat = strDisplayFormat & " {Designation} "
                End If
                If chkSelectedContents.Items(i).ToString = "Qualification" Then
                    strDisplayFormat = strDisplayFormat & " {Qualification} "
                End If
                If chkSelectedContents.Items(i).ToString = "Blood Group" Then
                    strDisplayFormat = strDisplayFormat & " {BloodGroup} "
                End If
                If chkSelectedContents.Items(i).ToString = "Mobile No" Then
                    strDisplayFormat = strDisplayFormat & " {MobileNo} "
                End If
                If chkSelectedContents.Items(i).ToString = "Phone No" Then
                    strDisplayFormat = strDisplayFormat & " {PhoneNo} "
                End If
                If chkSelectedContents.Items(i).ToString = "Off.Phone No" Then
                    strDisplayFormat = strDisplayFormat & " {OffPhNo} "
                End If
                If chkSelectedContents.Items(i).ToString = "Religion" Then
                    strDisplayFormat = strDisplayFormat & " {Religion} "
                End If

                If chkSelectedContents.Items(i).ToString = "Caste" Then
                    strDisplayFormat = strDisplayFormat & " {Caste} "
                End If

                If chkSelectedContents.Items(i).ToString = "Email" Then
                    strDisplayFormat = strDisplayFormat & " {Email} "
                End If

                If chkSelectedContents.Items(i).ToString = "Occupation" Then
                    strDisplayFormat = strDisplayFormat & " {Occupation} "
                End If

                If chkSelectedContents.Items(i).ToString = "Member Type" Then
                    strDisplayFormat = strDisplayFormat & " {MemberType} "
                End If
                If chkSelectedContents.Items(i).ToString = "Date of Joining" Then
                    strDisplayFormat = strDisplayFormat & " {Date of joining} "
                End If
            Next

            ' Over 1000 characters, a message is shown and the function returns Nothing, the
            ' String default. isSavable then blocks the save, and the Add, Remove, Up and Down
            ' handlers put an empty text into the preview box.
            If strDisplayFormat.Length > 1000 Then
                uMsgE("Data exceeds the limit")
            Else
                Return strDisplayFormat
            End If


        Else
            ' An empty selected list gives an empty string.
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Inserts one `{name}` token at the caret of the common text. Once the box holds more than 900
    ''' characters, no more tokens are inserted.
    ''' </summary>
    Private Sub contents(ByVal contentstring As String)
        If txtCommonFormat.TextLength > 900 Then
            uMsgE("Data exceeds the limit")
            Exit Sub
        End If
        Dim Strcontents As String = "{" & contentstring & "}"
        Dim intStrLen As Integer = Strcontents.Length
        ' The token length is passed so currentCursorPosition can place the caret after it.
        currentCursorPosition(Strcontents, intStrLen)
    End Sub

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Clears the form whenever it closes.
    ''' </summary>
    Private Sub FrmCustomFormat_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        refreshForm()

    End Sub
    ''' <summary>
    ''' Opens on the format named by the global gSelCustomFormatID when it is not -1. The join query
    ''' shows whether that format has detail rows, and that picks tab 1 or tab 0.
    ''' </summary>
    Public Sub FrmCustomFormat_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            If gSelCustomFormatID <> -1 Then

                If isExistingRecord("CustomFormat CF INNER JOIN CustomFormatDet CFD ON CF.FormatId=CFD.FormatId", "CF.FormatId=" & gSelCustomFormatID) Then
                    tbSMSFormat.SelectedIndex = 1
                    ' Changing the tab index also refills the combo through its event. This
                    ' explicit call keeps the combo filled when the tab was already on the wanted
                    ' index and no event fired.
                    initCombo()
                Else
                    tbSMSFormat.SelectedIndex = 0
                    initCombo()
                End If
                ' Setting SelectedValue raises cmbFormat_SelectedIndexChanged, which loads the
                ' format in edit mode. If the id is not in the combo's list, nothing is selected.
                cmbFormat.SelectedValue = CInt(gSelCustomFormatID)
            Else
                tbSMSFormat.SelectedIndex = 0
                initCombo()
            End If


        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Clears the form and returns to the common-text tab.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
            tbSMSFormat.SelectedIndex = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Yes/No confirmation with No as the default button. It returns True only when Yes is chosen.
    ''' </summary>
    Private Function uMsgSavechanges(ByVal Formcaption As String, ByVal EditName As String) As Boolean
        If MsgBox("Are you sure you want to Save Changes " + EditName + "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Confirm " + Formcaption + " Edit") = MsgBoxResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validates, then saves inside a transaction. In edit mode the user must confirm first, and
    ''' declining only resets the form. After a commit the combo is refilled, because the format now
    ''' has a new id and possibly a new name.
    ''' </summary>
    Private Sub btnSavFormat1_Click(sender As System.Object, e As System.EventArgs) Handles btnSavFormat1.Click
        Dim transOb As SqlTransaction = Nothing
        Dim transStarted As Boolean
        Try

            If isSavable() Then
                If editMode Then
                    If uMsgSavechanges(cnstFrmCaption, cmbFormat.Text) Then
                        Me.Cursor = Cursors.WaitCursor
                        transOb = conMember.BeginTransaction
                        transStarted = True
                        saveCustomFormat(transOb)
                        transOb.Commit()  ' commit
                        transStarted = False
                        initCombo()
                        refreshForm()
                        Me.Cursor = Cursors.Default

                    Else
                        refreshForm()
                    End If
                Else
                    Me.Cursor = Cursors.WaitCursor
                    transOb = conMember.BeginTransaction
                    transStarted = True
                    saveCustomFormat(transOb)
                    transOb.Commit()  ' commit
                    transStarted = False
                    initCombo()
                    refreshForm()
                    Me.Cursor = Cursors.Default

                End If
                ' Tells the main menu that formats changed. This is reached after either branch
                ' once validation has passed.
                MainMenu.notify("<FORMAT>", "", "", "")
            End If
        Catch ex As Exception
            ' The transaction is rolled back only when it was begun and not yet committed, which
            ' is what transStarted tracks.
            If transStarted Then
                transOb.Rollback()
                errorTrap(ex.Message, "Item")

            End If
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the loaded format after confirmation, inside a transaction. The combo refill and
    ''' form reset below run even when delete was refused or declined.
    ''' </summary>
    Private Sub btnDeleteFormat1_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteFormat1.Click
        Dim transOb As SqlTransaction = Nothing
        Dim transStarted As Boolean
        Try

            If isDeletable() Then
                Me.Text = cnstFrmCaption

                If uMsgBoxDelete(cnstFrmCaption, cmbFormat.Text) Then
                    Me.Cursor = Cursors.WaitCursor
                    transOb = conMember.BeginTransaction
                    transStarted = True
                    deleteCustomFormat(transOb)
                    transOb.Commit()  ' commit
                    transStarted = False

                    ' If the deleted format was the globally selected one, the pointer is reset to
                    ' -1. That way the next Load does not try to open a format that no longer
                    ' exists.
                    If formtID = gSelCustomFormatID Then
                        gSelCustomFormatID = -1
                    End If

                    MainMenu.notify("<FORMAT>", "", "", "")
                End If

            End If
            initCombo()
            refreshForm()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            If transStarted Then
                transOb.Rollback()
                errorTrap(ex.Message, "Item")
            End If
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' A real selection clears the boxes and the list, switches to edit mode and loads the format.
    ''' An index of -1 resets the form instead. This handler is also what prev, nextformat and the
    ''' Load code rely on to load a format.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        Try

            If cmbFormat.SelectedIndex <> -1 Then

                uTxtClear(txtCommonFormat, txtFormat1, txtFormat2, txtFormat3, txtFormat4, txtFormat5, txtFormat6, txtFormat7, txtFormat8)

                chkSelectedContents.Items.Clear()


                editMode = changeMode(Me, cnstFrmCaption, True)
                showCustomContent()
            Else
                refreshForm()
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Each placeholder button inserts its `{Token}` into the common text at the caret. The token
    ''' text must match the one SmsFormat emits for the same field.
    ''' </summary>
    Private Sub tlSubMembershipNo_Click(sender As System.Object, e As System.EventArgs) Handles tlSubMembershipNo.Click
        Try
            contents("MembershipNo")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubSalutaion_Click(sender As System.Object, e As System.EventArgs) Handles tlSubSalutaion.Click
        Try
            contents("Salutation")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubName_Click(sender As System.Object, e As System.EventArgs) Handles tlSubName.Click
        Try
            contents("Name")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubAddressPermanent_Click(sender As System.Object, e As System.EventArgs) Handles tlSubAddressPermanent.Click
        Try
            contents("PermanentAddress")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlsubPresentAddress_Click(sender As System.Object, e As System.EventArgs) Handles tlsubPresentAddress.Click
        Try
            contents("PresentAddress")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubArea_Click(sender As System.Object, e As System.EventArgs) Handles tlSubArea.Click
        Try
            contents("Area")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubDistrict_Click(sender As System.Object, e As System.EventArgs) Handles tlSubDistrict.Click
        Try
            contents("District")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlsubDOB_Click(sender As System.Object, e As System.EventArgs) Handles tlsubDOB.Click
        Try
            contents("DOB")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubOffAddress_Click(sender As System.Object, e As System.EventArgs) Handles tlSubOffAddress.Click
        Try
            contents("OffAddress")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubDesignation_Click(sender As System.Object, e As System.EventArgs) Handles tlSubDesignation.Click
        Try
            contents("Designation")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubQualification_Click(sender As System.Object, e As System.EventArgs) Handles tlSubQualification.Click
        Try
            contents("Qualification")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubBloodGrp_Click(sender As System.Object, e As System.EventArgs) Handles tlSubBloodGrp.Click
        Try
            contents("BloodGroup")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubMobNo_Click(sender As System.Object, e As System.EventArgs) Handles tlSubMobNo.Click
        Try
            contents("MobileNo")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubPhNo_Click(sender As System.Object, e As System.EventArgs) Handles tlSubPhNo.Click
        Try
            contents("PhoneNo")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlsubOffPhNo_Click(sender As System.Object, e As System.EventArgs) Handles tlsubOffPhNo.Click
        Try
            contents("OffPhNo")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubReligion_Click(sender As System.Object, e As System.EventArgs) Handles tlSubReligion.Click
        Try
            contents("Religion")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubCaste_Click(sender As System.Object, e As System.EventArgs) Handles tlSubCaste.Click
        Try
            contents("Caste")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubEmail_Click(sender As System.Object, e As System.EventArgs) Handles tlSubEmail.Click
        Try
            contents("Email")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub tlSubOccupation_Click(sender As System.Object, e As System.EventArgs) Handles tlSubOccupation.Click
        Try
            contents("Occupation")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubMemberType_Click(sender As System.Object, e As System.EventArgs) Handles tlSubMemberType.Click
        Try
            contents("MemberType")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The Information tokens are only available as buttons. No list label produces them, so they
    ''' only appear in formats made with the common-text method.
    ''' </summary>
    Private Sub tlSubInfm1_Click(sender As System.Object, e As System.EventArgs) Handles tlSubInfm1.Click
        Try
            contents("Information1")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubInfm2_Click(sender As System.Object, e As System.EventArgs) Handles tlSubInfm2.Click
        Try
            contents("Information2")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubInfm4_Click(sender As System.Object, e As System.EventArgs) Handles tlSubInfm4.Click
        Try
            contents("Information4")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubInfm5_Click(sender As System.Object, e As System.EventArgs) Handles tlSubInfm5.Click
        Try
            contents("Information5")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub tlSubInfm6_Click(sender As System.Object, e As System.EventArgs) Handles tlSubInfm6.Click
        Try
            contents("Information6")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The token contains spaces and a lower-case "joining", the same text SmsFormat emits for
    ''' "Date of Joining".
    ''' </summary>
    Private Sub tlSubDOJ_Click(sender As System.Object, e As System.EventArgs) Handles tlSubDOJ.Click
        Try
            contents("Date of joining")
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' After the list changes, the common text box is rebuilt from SmsFormat, so on tab 1 it shows
    ''' a preview of the stored text. The Remove, Up and Down handlers do the same.
    ''' </summary>
    Private Sub btnAddContents_Click(sender As System.Object, e As System.EventArgs) Handles btnAddContents.Click
        Try
            If IsAddable() Then
                AddContents()   'add contents
                txtCommonFormat.Text = SmsFormat()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRemoveContents_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveContents.Click
        Try
            If isRemove() Then
                removeSelectedContents()
                txtCommonFormat.Text = SmsFormat()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnUp_Click(sender As System.Object, e As System.EventArgs) Handles btnUp.Click
        Try
            up()
            txtCommonFormat.Text = SmsFormat()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnDown_Click(sender As System.Object, e As System.EventArgs) Handles btnDown.Click
        Try
            down()
            txtCommonFormat.Text = SmsFormat()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' prev only runs when a format name is shown, so an empty combo is never stepped backwards.
    ''' </summary>
    Private Sub btnPrev_Click(sender As System.Object, e As System.EventArgs) Handles btnPrev.Click
        Try
            If Not String.IsNullOrWhiteSpace(cmbFormat.Text) Then
                prev()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click
        Try
            nextformat()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves focus along the text boxes, ending at the available list after txtFormat8.
    ''' </summary>
    Private Sub txtFormat1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat1.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                txtFormat2.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtFormat3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat3.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                txtFormat4.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtFormat4_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat4.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                txtFormat5.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub txtFormat5_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat5.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                txtFormat6.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtFormat6_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat6.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                txtFormat7.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtFormat7_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat7.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                txtFormat8.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub txtFormat8_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFormat8.KeyDown
        Try
            If e.KeyValue = Keys.Enter Then
                chkContents.Focus()
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key does the same as the delete button, including the combo refill and reset
    ''' afterwards. The Enter key moves focus to the first editor of the current tab.
    ''' </summary>
    Private Sub cmbFormat_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbFormat.KeyDown
        Dim transOb As SqlTransaction = Nothing
        Dim transStarted As Boolean
        Try
            If e.KeyValue = Keys.Delete Then
                If isDeletable() Then
                    Me.Text = cnstFrmCaption

                    If uMsgBoxDelete(cnstFrmCaption, cmbFormat.Text) Then
                        Me.Cursor = Cursors.WaitCursor
                        transOb = conMember.BeginTransaction
                        transStarted = True
                        deleteCustomFormat(transOb)
                        transOb.Commit()  ' commit
                        transStarted = False

                        If formtID = gSelCustomFormatID Then
                            gSelCustomFormatID = -1
                        End If

                        MainMenu.notify("<FORMAT>", "", "", "")
                    End If

                End If
                initCombo()
                refreshForm()
                Me.Cursor = Cursors.Default
            End If

            If e.KeyValue = Keys.Enter Then
                If tbSMSFormat.SelectedIndex = 0 Then
                    txtCommonFormat.Focus()
                Else
                    txtFormat1.Focus()
                End If

            End If
        Catch ex As Exception
            If transStarted Then
                transOb.Rollback()
                errorTrap(ex.Message, "Item")

            End If
            errorTrap(ex.Message, "Item")

        End Try


    End Sub

    ''' <summary>
    ''' Entering the common-text tab while a field-list format is loaded resets the form and stays
    ''' on tab 0. A format is therefore never edited under the other method.
    ''' </summary>
    Private Sub tbpSMSFormatSettingsMthd1_Enter(sender As System.Object, e As System.EventArgs) Handles tbpSMSFormatSettingsMthd1.Enter
        If editMode Then
            If chkSelectedContents.Items.Count <> 0 Then
                refreshForm()
                tbSMSFormat.SelectedIndex = 0
            End If

        End If

    End Sub

    ''' <summary>
    ''' This only acts when the tab control or this page itself is active, which is the case when
    ''' the user switches tabs. If a common-text format is loaded in edit mode, the form is reset.
    ''' </summary>
    Private Sub tbpSMSFormatSettingsMthd2_Enter(sender As System.Object, e As System.EventArgs) Handles tbpSMSFormatSettingsMthd2.Enter

        If Not IsNothing(Me.ActiveControl) Then
            If Me.ActiveControl.Name = "tbSMSFormat" Or Me.ActiveControl.Name = "tbpSMSFormatSettingsMthd2" Then
                If editMode = True Then
                    If Not String.IsNullOrEmpty(txtCommonFormat.Text) Then
                        refreshForm()
                        tbSMSFormat.SelectedIndex = 1
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every tab switch resets the form and refills cmbFormat. Tab 0 gets formats without detail
    ''' rows and tab 1 gets formats with them, the same filters as initCombo.
    ''' </summary>
    Private Sub tbSMSFormat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tbSMSFormat.SelectedIndexChanged
        If tbSMSFormat.SelectedIndex = 0 Then
            refreshForm()
            ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormatId not in (select distinct FormatId from CustomFormatDet) and FormName is null", cmbFormat, conMember, False, False, 2, "")
        ElseIf tbSMSFormat.SelectedIndex = 1 Then
            refreshForm()
            ucboFillBySort("FormatId", "FormatName", "CustomFormat where FormatId  in (select distinct FormatId from CustomFormatDet)  and FormName is null", cmbFormat, conMember, False, False, 2, "")

        End If
    End Sub

    Private Sub chkContents_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles chkContents.SelectedIndexChanged

    End Sub

#End Region

End Class
