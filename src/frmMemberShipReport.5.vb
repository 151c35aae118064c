' Builds personalised member messages from a stored custom format, sends them as SMS or email, and
' logs each send to a text file. addMembDetails loads the chosen members and fillmembSMSDetails
' copies them into the shared dtmembSMS table. dsColAdd and content build the placeholder table
' ds. SMScontentChange and retriveDatas build the shared startStr, strReplace and endStr pieces.
' fillSMS then substitutes one member's values into those pieces and stores the result in that
' member's SMS column, which sendMsg and contentFillEmail send and log through the shared writer
' w.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Data.SqlTypes

Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Returns one row per member whose id is in membId, a comma-separated id list placed as-is
    ''' inside IN (...). The inner join on the preferred mobile leaves out members with no preferred
    ''' number, while a missing preferred email only leaves EmailId null. DOB and DOJ use CONVERT
    ''' style 106 with spaces turned into slashes, so "05 Jan 2020" becomes "05/Jan/2020". MobileNo
    ''' is the country code, or "" when null, followed by the number. Rows are sorted by name.
    ''' </summary>
    Private Function addMembDetails(ByVal membId As String)
        Dim dt As DataTable = New DataTable
        dt = getDataTable("SELECT MembershipNo,Salutation,MemberName, " & _
                " PermanentAdress,PresentAddress, Area,District,REPLACE(CONVERT(VARCHAR(11),DOB,106),' ','/')as DOB," & _
                 "OfficeAddress,  Designation,Qualification,BloodGroup,   ISNULL(CountryCode,'')+MobNo AS MobileNo," & _
                 "ResPhone, OfficePhone,Religion,Caste, " & _
                 " EmailId,Occupation,MemberType,Information1,Information2,Information4,Information5,Information6, " & _
                 " REPLACE(CONVERT(VARCHAR(11),DOJ,106),' ','/')as DOJ,Member.MemberId " & _
                " FROM Member " & _
                " INNER JOIN MemberMob ON (MemberMob.MemberId =Member.MemberId AND PrefredMob='Y') " & _
                " LEFT OUTER JOIN SalutationMaster ON SalutationMaster.SalutationId =Member.SalutationId  " & _
                " LEFT OUTER JOIN AreaMaster ON AreaMaster.AreaId =Member.AreaId " & _
                " LEFT OUTER JOIN DistrictMaster ON DistrictMaster.DistrictId =Member.DistrictId  " & _
                " LEFT OUTER JOIN DesignationMaster ON DesignationMaster.DesignationId =Member .DesignationId  " & _
                " LEFT OUTER JOIN QualificationMaster ON QualificationMaster.QualificationId =Member .QualificationId  " & _
                " LEFT OUTER JOIN ReligionMaster ON ReligionMaster.ReligionId =Member .ReligionId  " & _
                " LEFT OUTER JOIN CasteMaster ON CasteMaster.CasteId =Member .CasteId " & _
                " LEFT OUTER JOIN MaritalStatusMaster ON MaritalStatusMaster.MaritalStatusId =Member .MaritalStatusId  " & _
                " LEFT OUTER JOIN Information1Master ON Information1Master.Information1Id =Member .Information1Id  " & _
                " LEFT OUTER JOIN Information2Master ON Information2Master.Information2Id =Member .Information2Id  " & _
                " LEFT OUTER JOIN MemberTypeMaster ON MemberTypeMaster.MemberTypeId =Member.MemberTypeId  " & _
                " LEFT OUTER JOIN BloodGroupMaster ON BloodGroupMaster.BloodGroupId =Member.BloodGroupId  " & _
                " LEFT OUTER JOIN OccupationMaster ON OccupationMaster.OccupationId =Member .OccupationId " & _
                " LEFT OUTER JOIN MemberEmail ON (MemberEmail.MemberId =Member.MemberId AND PrefredId='Y') " & _
                " WHERE Member.MemberId IN (" & membId & ") ORDER BY MemberName", conMember, Nothing)
        Return dt
    End Function
    ''' <summary>
    ''' Each new row is written at the same index as its source row, so dtmembSMS must start empty.
    ''' With existing rows, earlier rows would be overwritten and the new ones left blank.
    ''' </summary>
    Private Sub fillmembSMSDetails(ByVal membId As String)
        Dim dtMemb As DataTable = New DataTable
        dtMemb = addMembDetails(membId)
        For rowIndex As Integer = 0 To dtMemb.Rows.Count - 1
            dtmembSMS.Rows.Add()
            dtmembSMS.Rows(rowIndex)("MembershipNo") = dtMemb.Rows(rowIndex)("MembershipNo")
            dtmembSMS.Rows(rowIndex)("Salutation") = dtMemb.Rows(rowIndex)("Salutation")
            dtmembSMS.Rows(rowIndex)("Name") = dtMemb.Rows(rowIndex)("MemberName")
            dtmembSMS.Rows(rowIndex)("PermanentAddress") = dtMemb.Rows(rowIndex)("PermanentAdress")
            dtmembSMS.Rows(rowIndex)("PresentAddress") = dtMemb.Rows(rowIndex)("PresentAddress")
            dtmembSMS.Rows(rowIndex)("Area") = dtMemb.Rows(rowIndex)("Area")
            dtmembSMS.Rows(rowIndex)("District") = dtMemb.Rows(rowIndex)("District")
            dtmembSMS.Rows(rowIndex)("DOB") = dtMemb.Rows(rowIndex)("DOB")
            dtmembSMS.Rows(rowIndex)("OfficeAddress") = dtMemb.Rows(rowIndex)("OfficeAddress")
            dtmembSMS.Rows(rowIndex)("Designation") = dtMemb.Rows(rowIndex)("Designation")
            dtmembSMS.Rows(rowIndex)("Qualification") = dtMemb.Rows(rowIndex)("Qualification")
            dtmembSMS.Rows(rowIndex)("BloodGroup") = dtMemb.Rows(rowIndex)("BloodGroup")
            dtmembSMS.Rows(rowIndex)("MobileNo") = dtMemb.Rows(rowIndex)("MobileNo").ToString()
            dtmembSMS.Rows(rowIndex)("ResPhone") = dtMemb.Rows(rowIndex)("ResPhone")
            dtmembSMS.Rows(rowIndex)("OfficePhone") = dtMemb.Rows(rowIndex)("OfficePhone")
            dtmembSMS.Rows(rowIndex)("Religion") = dtMemb.Rows(rowIndex)("Religion")
            dtmembSMS.Rows(rowIndex)("Caste") = dtMemb.Rows(rowIndex)("Caste")
            dtmembSMS.Rows(rowIndex)("Email") = dtMemb.Rows(rowIndex)("EmailId")
            dtmembSMS.Rows(rowIndex)("MemberType") = dtMemb.Rows(rowIndex)("MemberType")
            dtmembSMS.Rows(rowIndex)("Occupation") = dtMemb.Rows(rowIndex)("Occupation")
            dtmembSMS.Rows(rowIndex)("Information1") = dtMemb.Rows(rowIndex)("Information1")
            dtmembSMS.Rows(rowIndex)("Information2") = dtMemb.Rows(rowIndex)("Information2")
            dtmembSMS.Rows(rowIndex)("Information4") = dtMemb.Rows(rowIndex)("Information4")
            dtmembSMS.Rows(rowIndex)("Information5") = dtMemb.Rows(rowIndex)("Information5")
            dtmembSMS.Rows(rowIndex)("Information6") = dtMemb.Rows(rowIndex)("Information6")
            dtmembSMS.Rows(rowIndex)("DOJ") = dtMemb.Rows(rowIndex)("DOJ")
            dtmembSMS.Rows(rowIndex)("MemberId") = dtMemb.Rows(rowIndex)("MemberId")
            ' The message is filled later by fillSMS. One mobile per member and zero lengths are
            ' the starting figures that fillSMS and sendMsg build on.
            dtmembSMS.Rows(rowIndex)("SMS") = ""
            dtmembSMS.Rows(rowIndex)("MobCount") = 1
            dtmembSMS.Rows(rowIndex)("MsgLen") = 0
            dtmembSMS.Rows(rowIndex)("MsgCount") = 0
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds ds as a single table with Code (the placeholder) and Code1 (the current member's
    ''' value). It has to run before fillSMS, which indexes rows 0 to 25.
    ''' </summary>
    Private Sub dsColAdd()
        ds.Tables.Clear()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("Code")
        ds.Tables(0).Columns.Add("Code1") 'column2 for filling data at display
        content()
    End Sub
    ''' <summary>
    ''' Row i holds the placeholder for column i of the member table that fillSMS reads. Changing
    ''' the order here, or in that table's columns, puts values under the wrong placeholder.
    ''' </summary>
    Private Sub content()
        'Fill Code column to the dataset
        For count As Integer = 0 To 25

            ds.Tables(0).Rows.Add()
        Next
        ds.Tables(0).Rows(0)("Code") = "{MembershipNo}"
        ds.Tables(0).Rows(1)("Code") = "{Salutation}"
        ds.Tables(0).Rows(2)("Code") = "{Name}"
        ds.Tables(0).Rows(3)("Code") = "{PermanentAddress}"
        ds.Tables(0).Rows(4)("Code") = "{PresentAddress}"
        ds.Tables(0).Rows(5)("Code") = "{Area}"
        ds.Tables(0).Rows(6)("Code") = "{District}"
        ds.Tables(0).Rows(7)("Code") = "{DOB}"
        ds.Tables(0).Rows(8)("Code") = "{OffAddress}"
        ds.Tables(0).Rows(9)("Code") = "{Designation}"
        ds.Tables(0).Rows(10)("Code") = "{Qualification}"
        ds.Tables(0).Rows(11)("Code") = "{BloodGroup}"
        ds.Tables(0).Rows(12)("Code") = "{MobileNo}"
        ds.Tables(0).Rows(13)("Code") = "{PhoneNo}"
        ds.Tables(0).Rows(14)("Code") = "{OffPhNo}"
        ds.Tables(0).Rows(15)("Code") = "{Religion}"
        ds.Tables(0).Rows(16)("Code") = "{Caste}"
        ds.Tables(0).Rows(17)("Code") = "{Email}"
        ds.Tables(0).Rows(18)("Code") = "{Occupation}"
        ds.Tables(0).Rows(19)("Code") = "{MemberType}"
        ds.Tables(0).Rows(20)("Code") = "{Information1}"
        ds.Tables(0).Rows(21)("Code") = "{Information2}"
        ds.Tables(0).Rows(22)("Code") = "{Information4}"
        ds.Tables(0).Rows(23)("Code") = "{Information5}"
        ds.Tables(0).Rows(24)("Code") = "{Information6}"
        ds.Tables(0).Rows(25)("Code") = "{Date of joining}"
        ' Starts every value as empty text, so a placeholder is replaced with nothing until
        ' fillSMS runs for a member.
        For rowIndex As Integer = 0 To 25 'initial Values
            ds.Tables(0).Rows(rowIndex)("Code1") = ""
        Next
    End Sub
    ''' <summary>
    ''' Each call starts again from the format pieces set by SMScontentChange. It takes member idx's
    ''' first 26 column values by position, with null becoming a single space, and replaces each
    ''' placeholder in both pieces. For example, startStr " {MembershipNo} " with value M12 becomes
    ''' " M12 ". The body strReplace is inserted between the pieces without substitution. The final
    ''' text goes to rtxtSMS and to dtmembSMS row idx, even when dtmemb is another table.
    ''' </summary>
    Private Sub fillSMS(ByVal idx As Integer, ByVal dtmemb As DataTable)
        fStr = startStr 'message from the top
        eStr = endStr 'message from the bottom
        For ndxCode As Integer = 0 To 25
            ' A null value turns into a space rather than staying null. That keeps the placeholder
            ' from surviving in the message.
            If IsDBNull(dtmemb.Rows(idx)(ndxCode)) Then
                ds.Tables(0).Rows(ndxCode)("Code1") = " "
            Else
                ds.Tables(0).Rows(ndxCode)("Code1") = dtmemb.Rows(idx)(ndxCode)
            End If
        Next
        For count As Integer = 0 To ds.Tables(0).Rows.Count - 1
            If IsDBNull(ds.Tables(0).Rows(count)("Code1")) = False Then
                fStr = Replace(fStr, ds.Tables(0).Rows(count)("Code").ToString, ds.Tables(0).Rows(count)("Code1").ToString)
                eStr = Replace(eStr, ds.Tables(0).Rows(count)("Code").ToString, ds.Tables(0).Rows(count)("Code1").ToString)
                ' The full message is rebuilt on each pass. Only the text after the last
                ' placeholder pass counts.
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
                dtmembSMS.Rows(idx)("SMS") = Trim(fStr & " " & strReplace & " " & eStr)
            Else
                fStr = Replace(fStr, ds.Tables(0).Rows(count)("Code").ToString, "")
                eStr = Replace(eStr, ds.Tables(0).Rows(count)("Code").ToString, "")
                rtxtSMS.Text = Trim(fStr & " " & strReplace & " " & eStr)
                dtmembSMS.Rows(idx)("SMS") = Trim(fStr & " " & strReplace & " " & eStr)
            End If
        Next
        rtxtSMS.Text = Trim(rtxtSMS.Text)
        If Trim(rtxtSMS.Text) = "" Then
            rtxtSMS.Clear()

        End If
        'Write msg length to the field 
        dtmemb.Rows(idx)("MsgLen") = rtxtSMS.Text.Length - rtxtSMSContent.Text.Length
        If Not IsDBNull(dtmemb.Rows(idx)("MsgCount")) Then
            ' The message count is scaled by the number of mobiles. sendMsg uses this figure
            ' against the balance.
            dtmemb.Rows(idx)("MsgCount") = msgcount() * dtmemb.Rows(idx)("MobCount")
        End If
        lblSMSCount.Text = msgcount()
    End Sub
    ''' <summary>
    ''' Resets the three shared pieces, then adds the sender code with two carriage returns at the
    ''' top when that setting applies. It returns True only when the format has a body row
    ''' (ContentsId 2); in that case the format rows are loaded and a bottom sender is appended. On
    ''' False, startStr may still hold the top sender. The msgStrg argument is not read.
    ''' </summary>
    Private Function SMScontentChange(ByVal msgStrg As String, ByVal formatId As Long)
        startStr = ""
        endStr = ""
        strReplace = ""
        clsDataset.selectSalute()
        If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Top" Then
            startStr = clsDataset.senderCode + vbCr + vbCr
        End If
        ' The bottom sender is added only after retriveDatas, so it follows all format text.
        If isCustFmtDet(formatId) Then
            retriveDatas(formatId)
            If clsDataset.IncludeSender = "1" And clsDataset.senderPosition = "Bottom" Then
                endStr = endStr + vbCr + vbCr + clsDataset.senderCode
            End If
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' ExecuteScalar gives Nothing when no row matches, and CByte(Nothing) is 0, so a missing body
    ''' row yields False. conMember must already be open.
    ''' </summary>
    Private Function isCustFmtDet(ByVal formatId As Integer)
        Dim CheckRes As Boolean
        Dim sqlCheckSave As String = "SELECT 1 FROM CustomFormatDet WHERE FormatId=" & formatId & " AND ContentsId=2"
        If CByte(New SqlCommand(sqlCheckSave, conMember).ExecuteScalar) = 1 Then
            CheckRes = True
        Else
            CheckRes = False
        End If
        Return CheckRes
    End Function
    ''' <summary>
    ''' Walks the format rows in SlOrder. Rows before the body row (ContentsId 2) are appended to
    ''' startStr and rows after it to endStr, each with a leading space. Ids below 9 add their
    ''' literal Contents, and ids above 8 add a placeholder from SmsShowFormat. For example, ids 11,
    ''' 2 and 9 give startStr " {Name}", the body text, and endStr " {MembershipNo} ".
    ''' </summary>
    Function retriveDatas(ByVal formatId As Long)
        Dim sqlRetriveDatas As String
        Dim cmdRetriveDatas As New SqlCommand
        Dim daRetriveDatas As New SqlDataAdapter
        Dim dsRetriveDatas As New DataSet
        sqlRetriveDatas = "SELECT * FROM dbo.CustomFormatDet WHERE FormatId=" & formatId & " ORDER BY SlOrder"
        cmdRetriveDatas = New SqlCommand(sqlRetriveDatas, conMember)
        daRetriveDatas = New SqlDataAdapter(cmdRetriveDatas)
        daRetriveDatas.Fill(dsRetriveDatas)
        Dim formatFlag As Integer
        For i As Integer = 0 To dsRetriveDatas.Tables(0).Rows.Count - 1
            ' If several body rows exist, the last one's text is kept, and later non-body rows all
            ' go to endStr.
            If dsRetriveDatas.Tables(0).Rows(i)("ContentsId") = 2 Then
                strReplace = dsRetriveDatas.Tables(0).Rows(i)("Contents")
                formatFlag = 1
            Else
                If formatFlag = 0 Then
                    If dsRetriveDatas.Tables(0).Rows(i)("ContentsId") < 9 Then
                        startStr = startStr & " " & dsRetriveDatas.Tables(0).Rows(i)("Contents")
                    End If
                    If dsRetriveDatas.Tables(0).Rows(i)("ContentsId") > 8 Then
                        startStr = startStr & " " & SmsShowFormat(dsRetriveDatas.Tables(0).Rows(i)("ContentsId"))
                    End If
                Else
                    If dsRetriveDatas.Tables(0).Rows(i)("ContentsId") < 9 Then
                        endStr = endStr & " " & dsRetriveDatas.Tables(0).Rows(i)("Contents")
                    End If
                    If dsRetriveDatas.Tables(0).Rows(i)("ContentsId") > 8 Then
                        endStr = endStr & " " & SmsShowFormat(dsRetriveDatas.Tables(0).Rows(i)("ContentsId"))
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Maps ids 9 to 29 to placeholders that fillSMS knows. Any other id returns Nothing, which
    ''' adds only the separating space when concatenated. The id 9 result carries its own trailing
    ''' space.
    ''' </summary>
    Private Function SmsShowFormat(ByVal contentsId As Integer) As String
        If contentsId = 9 Then
            Return "{MembershipNo} "
        ElseIf contentsId = 10 Then
            Return "{Salutation}"
        ElseIf contentsId = 11 Then
            Return "{Name}"
        ElseIf contentsId = 12 Then
            Return "{PermanentAddress}"
        ElseIf contentsId = 13 Then
            Return "{PresentAddress}"
        ElseIf contentsId = 14 Then
            Return "{Area}"
        ElseIf contentsId = 15 Then
            Return "{District}"
        ElseIf contentsId = 16 Then
            Return "{DOB}"
        ElseIf contentsId = 17 Then
            Return "{OffAddress}"
        ElseIf contentsId = 18 Then
            Return "{Designation}"
        ElseIf contentsId = 19 Then
            Return "{Qualification}"
        ElseIf contentsId = 20 Then
            Return "{BloodGroup}"
        ElseIf contentsId = 21 Then
            Return "{MobileNo}"
        ElseIf contentsId = 22 Then
            Return "{PhoneNo}"
        ElseIf contentsId = 23 Then
            Return "{OffPhNo}"
        ElseIf contentsId = 24 Then
            Return "{Religion}"
        ElseIf contentsId = 25 Then
            Return "{Caste}"
        ElseIf contentsId = 26 Then
            Return "{Email}"
        ElseIf contentsId = 27 Then
            Return "{MemberType}"
        ElseIf contentsId = 28 Then
            Return "{Occupation}"
        ElseIf contentsId = 29 Then
            Return "{Date of joining}"
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' All three checks must pass in order: a non-blank message, an active provider, and a balance
    ''' check. The first failure shows its message, when it has one, and stops.
    ''' </summary>
    Private Function isSendable()
        If String.IsNullOrWhiteSpace(Trim(rtxtSMS.Text)) Then
            rtxtSMS.Clear()
            uMsgE("Enter message to send ")
            rtxtSMS.Focus()
            Return False
        ElseIf clsSMSPack.setProviderId = Nothing Then
            uMsgE("There is no active provider")
            Return False
        ElseIf Not clsSMSPack.showSMSBalance() Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The heading is written after a line break and flushed at once, so it reaches the file even
    ''' if later writes fail.
    ''' </summary>
    Public Sub LogWriteHeading(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf)
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub
    ''' <summary>
    ''' Builds one fixed-column log line with every field padded on the right. The mobile takes 18
    ''' characters and the status 15, while the name and message get 5 and 10 trailing spaces. A
    ''' mobile over 18 or a status over 15 characters gives StrDup a negative count, which throws.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As System.IO.StreamWriter, ByVal mob As String, ByVal contName As String, ByVal sendStatus As String, ByVal strmsg As String)
        Dim filltext As String
        Dim fillch As String = " "
        Dim pos As String = "Right"
        filltext = SetToLength(mob, 18, fillch, pos) & _
                   SetToLength(contName, Len(contName) + 5, fillch, pos) & _
                   SetToLength(sendStatus, 15, fillch, pos) & _
                   SetToLength(strmsg, Len(strmsg) + 10, fillch, pos)
        saveSMSFile(filltext, w)
    End Sub
    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As StreamWriter)
        LogWriteSMS(strMsg, w)

    End Sub
    ''' <summary>
    ''' Each entry is prefixed with the short date padded to 12 characters and the short time padded
    ''' to 10. It is flushed straight away so the log stays current during a long batch.
    ''' </summary>
    Public Sub LogWriteSMS(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf)
        Dim currDateStdFmt As String = Date.Now.ToShortDateString
        Dim currTime As String = DateTime.Now.ToShortTimeString
        logMessage = SetToLength(currDateStdFmt, 12, " ", "Right") & SetToLength(currTime, 10, " ", "Right") & logMessage
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub
    'Function for SMS file
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, ByVal strPos As String) As String
        ' "Right" puts the filler after the text and any other value puts it before. For example,
        ' ("7", 2, "0", "Left") gives "07". StrDup repeats only the first character of strFill,
        ' and a text longer than maxLen makes StrDup throw.
        If strPos = "Right" Then
            strMsg = strMsg & StrDup((maxLen - strMsg.Length), strFill)
        Else
            strMsg = StrDup((maxLen - strMsg.Length), strFill) & strMsg
        End If
        SetToLength = strMsg
    End Function

    '-------------------
    'Purpose        : Method for Sending SMS
    '-------------------
    Private Sub sendMsg()
        ' Members are sent in table order. Each one needs a valid mobile and a non-empty SMS,
        ' which fillSMS must already have filled in. The label counts successful sends only.
        If sendSMS Then
            lblSendTo.Text = 0
            Dim sVal As Boolean
            Dim sendStatus As String
            For i As Integer = 0 To dtmembSMS.Rows.Count - 1
                ' When country codes are in use, the number is checked with its code, and an
                ' invalid or missing number raises mobFlag. The other branch does not touch
                ' mobFlag.
                If clsSMSPack.includeCode = "Y" Then
                    If Not IsDBNull(dtmembSMS.Rows(i)("MobileNo")) Then
                        sVal = checkMobileCodeValid(dtmembSMS.Rows(i)("MobileNo"))
                    Else
                        sVal = False
                    End If
                    If sVal = False Then
                        mobFlag = True
                    End If
                Else
                    If Not IsDBNull(dtmembSMS.Rows(i)("MobileNo")) Then
                        sVal = checkMobileValid(dtmembSMS.Rows(i)("MobileNo"))
                    Else
                        sVal = False
                    End If
                End If
                ' Members without a valid number or a message are skipped with no log line. They
                ' do not stop the batch.
                If sVal And dtmembSMS.Rows(i)("SMS") <> "" Then
                    ' A member is sent to only while this member's count still fits in the
                    ' balance. For example, balance 10, sent 9 and count 3 send nothing more. The
                    ' first member that does not fit ends the whole batch, and later members get
                    ' no log line. The count is added whatever the send result, and msgSend is not
                    ' reset here.
                    If msgSend + dtmembSMS.Rows(i)("MsgCount") <= clsSMSPack.smsBal Then
                        msgSend += dtmembSMS.Rows(i)("MsgCount")
                        If clsSMSPack.sendSMSGeneral(dtmembSMS.Rows(i)("MobileNo"), dtmembSMS.Rows(i)("SMS"), "") = True Then
                            sendStatus = "Send"
                            lblSendTo.Text += 1
                        Else
                            sendStatus = "Not send"
                        End If
                        setTextTOFile(w, dtmembSMS.Rows(i)("MobileNo"), dtmembSMS.Rows(i)("Name"), sendStatus, dtmembSMS.Rows(i)("SMS"))
                    Else
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to the next tab stop, wrapping at the end, except inside a multiline
    ''' TextBox or RichTextBox. There Enter is left to insert a new line.
    ''' </summary>
    Private Sub nextControlOnKeyDownMemberReport(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal frmObj As Form)
        If e.KeyCode = Keys.Enter Then
            If TypeOf frmObj.ActiveControl Is TextBox Then
                If Not CType(frmObj.ActiveControl, TextBox).Multiline Then
                    frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
                End If
            ElseIf TypeOf frmObj.ActiveControl Is RichTextBox Then
                If Not CType(frmObj.ActiveControl, RichTextBox).Multiline Then
                    frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
                End If
            Else
                frmObj.SelectNextControl(frmObj.ActiveControl, True, True, True, True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each member's message is built just before it is emailed, so fillSMS also updates that row's
    ''' SMS, MsgLen and MsgCount. An invalid or missing address, or a failed send, raises mailFlag.
    ''' </summary>
    Private Sub contentFillEmail()
        Dim status As String
        Dim bVal As Boolean
        For i As Integer = 0 To dtmembSMS.Rows.Count - 1
            fillSMS(i, dtmembSMS)
            If Not IsDBNull(dtmembSMS.Rows(i)("Email")) Then
                bVal = checkValidEmail(dtmembSMS.Rows(i)("Email"))
            Else
                bVal = False
            End If
            If bVal = False Then
                mailFlag = True
            End If
            If bVal = True Then
                If SendMsgToMail(dtmembSMS.Rows(i)("Email"), dtmembSMS.Rows(i)("SMS")) Then
                    status = "Send"
                Else
                    status = "Not Send"
                    mailFlag = True
                End If
                ' Only members with a valid address get a log line, whether or not the send
                ' worked.
                setTextTOFileEmail(w, dtmembSMS.Rows(i)("Email"), dtmembSMS.Rows(i)("Name"), status, dtmembSMS.Rows(i)("SMS"))
            End If
        Next
    End Sub
    ''''' <summary>
    '''''  checking the message, the email validation and access of internet
    ''''' </summary>
    ''''' <returns>
    ''''' True if all checks pass
    ''''' False otherwise
    ''''' </returns>
    Public Function ValidSendEmail() As Boolean
        If String.IsNullOrWhiteSpace(Trim(rtxtSMS.Text)) Then
            rtxtSMS.Clear()
            uMsgE("Enter message to send ")
            rtxtSMS.Focus()
            Return False
        ElseIf (getParams("USER_EMAIL_ID", conMember, Nothing)) = "" Or (getParams("EMAIL_VALIDATION_CODE", conMember, Nothing) = "") Then
            uMsgE("Validation of Email Id not done")
            Return False
        ElseIf Not clsSMSPack.CheckInternetConnection() Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Opens or creates a log under LogSMS in the startup folder, named by the current time as
    ''' year_MM_dd_HH_mm_ss. For example, month 3 becomes "03". The caller owns the returned writer
    ''' and must close it.
    ''' </summary>
    Private Function OpenLogFile() As System.IO.StreamWriter
        Dim LogFolder As String = Application.StartupPath
        LogFolder = LogFolder & "\LogSMS"
        If Not System.IO.Directory.Exists(LogFolder) Then
            System.IO.Directory.CreateDirectory(LogFolder)
        End If
        Dim d, mon, Y, h, min, s, fileName As String
        d = Date.Now.Date.Day
        mon = Date.Now.Date.Month
        Y = Date.Now.Date.Year
        h = Date.Now.Hour
        min = Date.Now.Minute
        s = Date.Now.Second
        fileName = Y & "_" & SetToLength(mon, 2, "0", "Left") & "_" & SetToLength(d, 2, "0", "Left") & "_" & SetToLength(h, 2, "0", "Left") & "_" & SetToLength(min, 2, "0", "Left") & "_" & SetToLength(s, 2, "0", "Left")
        ' AppendText adds to an existing file, so two opens within the same second write to one
        ' log.
        Return File.AppendText(LogFolder + "\" + fileName + ".txt")
    End Function
End Class
