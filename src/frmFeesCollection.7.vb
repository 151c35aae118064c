' Turns a stored message template and one member's bill data into SMS text, previews it, checks
' that a send may go ahead, sends within the remaining balance and logs each send. retriveDatas
' splits the template into startStr, a separator in strReplace and endStr, and dsColAdd builds the
' placeholder table ds. fillSMSDetails copies data from memberDetails into dtSMS. fillSMS and
' smsMessageLoad replace each placeholder with the matching dtSMS value, and smsMessageLoad also
' stores each row's text and segment count for sendMsg. The template fields, ds and dtSMS are
' form-level state, so the template and ds must be loaded before either rendering method runs.
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing


Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads one format's template rows in SlOrder and sorts their text around a separator. The row
    ''' with ContentsId 2 goes into strReplace, and every later row goes into endStr. Ids below 9
    ''' add their literal Contents, and ids above 8 add a SmsShowFormat token, each after a space.
    ''' Example: rows ("Bill"), (9), (2 with ","), (12) give startStr " Bill {BillNo} ", strReplace
    ''' "," and endStr " {MemberName}". New text is appended to whatever startStr and endStr already
    ''' hold.
    ''' </summary>
    Public Function retriveDatas(ByVal formatId As Long)
        Dim sqlComm As SqlCommand = New SqlCommand
        Dim sqlAdapter As New SqlDataAdapter
        Dim dsFormat As New DataSet

        Dim sqlStrSelect As String
        sqlStrSelect = "SELECT * FROM dbo.CustomFormatDet WHERE FormatId=" & formatId & " " & _
                       "ORDER BY SlOrder"
        ' Is 0 until the separator row appears, then 1; a second separator row only overwrites
        ' strReplace.
        Dim internalSeperator = 0

        sqlComm = New SqlCommand(sqlStrSelect, conMember)
        sqlAdapter = New SqlDataAdapter(sqlComm)
        sqlAdapter.Fill(dsFormat)
        For i = 0 To dsFormat.Tables(0).Rows.Count - 1
            If dsFormat.Tables(0).Rows(i)("ContentsId") = 2 Then
                strReplace = dsFormat.Tables(0).Rows(i)("Contents")
                internalSeperator = 1
            Else
                If internalSeperator = 0 Then
                    If dsFormat.Tables(0).Rows(i)("ContentsId") < 9 Then
                        startStr = startStr & " " & dsFormat.Tables(0).Rows(i)("Contents")
                    End If
                    If dsFormat.Tables(0).Rows(i)("ContentsId") > 8 Then
                        startStr = startStr & " " & SmsShowFormat(dsFormat.Tables(0).Rows(i)("ContentsId"))
                    End If
                Else
                    If dsFormat.Tables(0).Rows(i)("ContentsId") < 9 Then
                        endStr = endStr & " " & dsFormat.Tables(0).Rows(i)("Contents")
                    End If
                    If dsFormat.Tables(0).Rows(i)("ContentsId") > 8 Then
                        endStr = endStr & " " & SmsShowFormat(dsFormat.Tables(0).Rows(i)("ContentsId"))
                    End If

                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' Maps ContentsId 9 to 16 onto the tokens that content() lists, so the rendering methods can
    ''' replace them. Any other id leaves strPopulate unassigned and returns Nothing. The token for
    ''' 9 ends with a space.
    ''' </summary>
    Private Function SmsShowFormat(ByVal contentsId As Integer) As String

        Dim strPopulate As String
        If contentsId = 9 Then
            strPopulate = "{BillNo} "
        ElseIf contentsId = 10 Then
            strPopulate = "{BillDateTime}"
        ElseIf contentsId = 11 Then
            strPopulate = "{MembershipNo}"
        ElseIf contentsId = 12 Then
            strPopulate = "{MemberName}"
        ElseIf contentsId = 13 Then
            strPopulate = "{InstallmentName}"
        ElseIf contentsId = 14 Then
            strPopulate = "{BillAmount}"
        ElseIf contentsId = 15 Then
            strPopulate = "{Fine}"
        ElseIf contentsId = 16 Then
            strPopulate = "{Discount}"
        End If
        SmsShowFormat = strPopulate
    End Function


    ''' <summary>
    ''' Copies each memberDetails row into dtSMS and sets up the send fields: an empty SMS, MobCount
    ''' 1, and MsgLen and MsgCount 0. Row i is written right after Rows.Add, which matches the new
    ''' row only when dtSMS starts empty. Column lookups ignore case, so "BillDateTime" also finds
    ''' the query's billDateTime column.
    ''' </summary>
    Private Sub fillSMSDetails()
        Dim dtBillDetails As New DataTable

        dtBillDetails = memberDetails()
        For i As Integer = 0 To dtBillDetails.Rows.Count - 1

            dtSMS.Rows.Add()

            dtSMS.Rows(i)("BillNo") = dtBillDetails.Rows(i)("BillNo")
            dtSMS.Rows(i)("BillDateTime") = dtBillDetails.Rows(i)("BillDateTime")
            dtSMS.Rows(i)("MembershipNo") = dtBillDetails.Rows(i)("MembershipNo")
            dtSMS.Rows(i)("MemberName") = dtBillDetails.Rows(i)("MemberName")
            dtSMS.Rows(i)("InstallmentName") = dtBillDetails.Rows(i)("InstallmentName")
            dtSMS.Rows(i)("BillAmount") = dtBillDetails.Rows(i)("BillAmount")
            dtSMS.Rows(i)("Fine") = dtBillDetails.Rows(i)("Fine")
            dtSMS.Rows(i)("Discount") = dtBillDetails.Rows(i)("Discount")
            dtSMS.Rows(i)("MemberId") = dtBillDetails.Rows(i)("MemberId")
            ' ToString turns a null mobile from the left joins into an empty string rather than
            ' DBNull.
            dtSMS.Rows(i)("MobileNo") = dtBillDetails.Rows(i)("MobileNo").ToString
            dtSMS.Rows(i)("EmailId") = dtBillDetails.Rows(i)("EmailId")
            dtSMS.Rows(i)("SMS") = ""
            dtSMS.Rows(i)("MobCount") = 1
            dtSMS.Rows(i)("MsgLen") = 0
            dtSMS.Rows(i)("MsgCount") = 0
        Next
    End Sub

    ''' <summary>
    ''' Does the same copy as fillSMSDetails, but it does not set MobCount, MsgLen or MsgCount.
    ''' </summary>
    Private Sub fillNewSMSDetails()
        Dim dtBillDetails As New DataTable


        dtBillDetails = memberDetails()
        For i As Integer = 0 To dtBillDetails.Rows.Count - 1

            dtSMS.Rows.Add()
            dtSMS.Rows(i)("BillNo") = dtBillDetails.Rows(i)("BillNo")
            dtSMS.Rows(i)("BillDateTime") = dtBillDetails.Rows(i)("BillDateTime")
            dtSMS.Rows(i)("MembershipNo") = dtBillDetails.Rows(i)("MembershipNo")


            dtSMS.Rows(i)("MemberName") = dtBillDetails.Rows(i)("MemberName")
            dtSMS.Rows(i)("InstallmentName") = dtBillDetails.Rows(i)("InstallmentName")
            dtSMS.Rows(i)("BillAmount") = dtBillDetails.Rows(i)("BillAmount")
            dtSMS.Rows(i)("Fine") = dtBillDetails.Rows(i)("Fine")
            dtSMS.Rows(i)("Discount") = dtBillDetails.Rows(i)("Discount")
            dtSMS.Rows(i)("MemberId") = dtBillDetails.Rows(i)("MemberId")
            dtSMS.Rows(i)("MobileNo") = dtBillDetails.Rows(i)("MobileNo").ToString
            dtSMS.Rows(i)("EmailId") = dtBillDetails.Rows(i)("EmailId")
            dtSMS.Rows(i)("SMS") = ""

        Next
    End Sub


    ''' <summary>
    ''' Returns the member, contact and bill fields that the copy methods read. When TYPE_OF_MEMBERS
    ''' is "I", the number comes from MemberMob with its country code in front, and that code is
    ''' stored in includeCode; otherwise it comes from MemberContacts with no code. In edit mode the
    ''' current bill is read. Otherwise only the member is read, and the bill columns are filled
    ''' with empty strings.
    ''' </summary>
    Private Function memberDetails()
        Dim dtMemberDet As New DataTable
        Dim dtMemberInfo As New DataTable
        Dim sqlQuery As String
        Dim sqlQuerySub = ""

        If editMode = True Then
            If getParams("TYPE_OF_MEMBERS", conMember, Nothing) = "I" Then
                sqlQuerySub = "SELECT DISTINCT " &
                                 " BillNo,BillDate + '' + BillTime AS billDateTime,MembershipNo,MemberName,BillAmount,Fine,Discount, FeesCollection.MemberId,ISNULL(CountryCode,'')+MobNo AS MobileNo,CountryCode,EmailId FROM FeesCollection " &
                                 " INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " &
                                 " INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " &
                                 " LEFT JOIN MemberMob ON FeesCollection.MemberId=MemberMob.MemberId AND PrefredMob='Y'" &
                                 " LEFT JOIN MemberEmail ON Member .MemberId =MemberEmail .MemberId AND PrefredId='Y' WHERE FeesCollection.MemberId=" & memberId & " AND FeesCollection.BillNoId =" & billNoId
                dtMemberInfo = New DataTable
                dtMemberInfo = getDataTable(sqlQuerySub, conMember, Nothing)
                If dtMemberInfo.Rows.Count > 0 Then
                    includeCode = dtMemberInfo.Rows(0)("CountryCode").ToString
                End If

                ' This is the same bill query joined to Installment, so it gives one row per
                ' installment; it is used only to collect installment names.
                sqlQuery = "SELECT DISTINCT " &
                                " BillNo,BillDate + '' + BillTime AS billDateTime,MembershipNo,MemberName,InstallmentName AS InstallmentName1,BillAmount,Fine,Discount, FeesCollection.MemberId,ISNULL(CountryCode,'')+MobNo AS MobileNo,EmailId FROM FeesCollection " &
                                " INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " &
                                " INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " &
                                " INNER JOIN Installment ON FeesCollectionDet.InstallmentId =Installment.InstallmentId " &
                                " LEFT JOIN MemberMob ON FeesCollection.MemberId=MemberMob.MemberId AND PrefredMob='Y'" &
                                " LEFT JOIN MemberEmail ON Member .MemberId =MemberEmail .MemberId AND PrefredId ='Y' WHERE FeesCollection.MemberId=" & memberId & " AND FeesCollection.BillNoId =" & billNoId

                dtMemberDet = New DataTable
                dtMemberDet = getDataTable(sqlQuery, conMember, Nothing)
            Else
                sqlQuerySub = "SELECT DISTINCT " &
                                " BillNo,BillDate + '' + BillTime AS billDateTime,MembershipNo,MemberName,BillAmount,Fine,Discount, FeesCollection.MemberId,MobNo AS MobileNo,EmailId FROM FeesCollection " &
                                " INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " &
                                " INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " &
                                " LEFT JOIN MemberContacts ON FeesCollection.MemberId=MemberContacts.MemberId AND PreferedContact='Y'" &
                                " LEFT JOIN MemberEmail ON Member .MemberId =MemberEmail .MemberId AND PrefredId='Y' WHERE FeesCollection.MemberId=" & memberId & " AND FeesCollection.BillNoId =" & billNoId
                dtMemberInfo = New DataTable
                dtMemberInfo = getDataTable(sqlQuerySub, conMember, Nothing)

                sqlQuery = "SELECT DISTINCT " &
                                " BillNo,BillDate + '' + BillTime AS billDateTime,MembershipNo,MemberName,InstallmentName AS InstallmentName1,BillAmount,Fine,Discount, FeesCollection.MemberId,MobNo AS MobileNo,EmailId FROM FeesCollection " &
                                " INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId=FeesCollectionDet.BillNoId " &
                                " INNER JOIN Member ON FeesCollection.MemberId=Member.MemberId " &
                                " INNER JOIN Installment ON FeesCollectionDet.InstallmentId =Installment.InstallmentId " &
                                " LEFT JOIN MemberContacts ON FeesCollection.MemberId=MemberContacts.MemberId AND PreferedContact='Y'" &
                                " LEFT JOIN MemberEmail ON Member .MemberId =MemberEmail .MemberId AND PrefredId ='Y' WHERE FeesCollection.MemberId=" & memberId & " AND FeesCollection.BillNoId =" & billNoId

                dtMemberDet = New DataTable
                dtMemberDet = getDataTable(sqlQuery, conMember, Nothing)
            End If


            dtMemberInfo.Columns.Add("InstallmentName")

            Dim instName = ""
            ' Joins the names with commas and rewrites row 0 on every pass, so the last pass holds
            ' the whole list: installments "A" and "B" give "A,B". If there are no installment
            ' rows, the column stays DBNull.
            For i As Integer = 0 To dtMemberDet.Rows.Count - 1
                instName = instName & dtMemberDet.Rows(i)("InstallmentName1").ToString & ","
                dtMemberInfo.Rows(0)("InstallmentName") = instName.TrimEnd(New Char() {","c})
            Next

        Else

            If getParams("TYPE_OF_MEMBERS", conMember, Nothing) = "I" Then
                dtMemberInfo = getDataTable("SELECT MembershipNo,MemberName, Member.MemberId,ISNULL(CountryCode,'')+MobNo AS MobileNo,CountryCode,EmailId FROM Member " &
                                " LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y'" &
                                " LEFT JOIN MemberEmail ON Member.MemberId =MemberEmail.MemberId AND PrefredId ='Y' WHERE Member.MemberId=" & memberId, conMember, Nothing)
                If dtMemberInfo.Rows.Count > 0 Then
                    includeCode = dtMemberInfo.Rows(0)("CountryCode").ToString
                End If
            Else
                dtMemberInfo = getDataTable("SELECT MembershipNo,MemberName, Member.MemberId,MobNo AS MobileNo,EmailId FROM Member " &
                                " LEFT JOIN MemberContacts ON Member.MemberId=MemberContacts.MemberId AND PreferedContact='Y'" &
                                " LEFT JOIN MemberEmail ON Member.MemberId =MemberEmail.MemberId AND PrefredId ='Y' WHERE Member.MemberId=" & memberId, conMember, Nothing)
            End If


            ' Bill columns are added only when the member was found, as empty strings, so the copy
            ' and replacement steps find every column.
            If (dtMemberInfo.Rows.Count > 0) Then
                dtMemberInfo.Columns.Add("BillNo")
                dtMemberInfo.Columns.Add("BillDateTime")
                dtMemberInfo.Columns.Add("InstallmentName")
                dtMemberInfo.Columns.Add("BillAmount")
                dtMemberInfo.Columns.Add("Fine")
                dtMemberInfo.Columns.Add("Discount")
                dtMemberInfo.Rows(0)("BillNo") = ""
                dtMemberInfo.Rows(0)("BillDateTime") = ""
                dtMemberInfo.Rows(0)("InstallmentName") = ""
                dtMemberInfo.Rows(0)("BillAmount") = ""
                dtMemberInfo.Rows(0)("Fine") = ""
                dtMemberInfo.Rows(0)("Discount") = ""
            End If
        End If
        memberDetails = dtMemberInfo

    End Function
    ''' <summary>
    ''' Rebuilds ds as one table with a token column Code and a value column Code1, then fills it
    ''' through content().
    ''' </summary>
    Private Sub dsColAdd()

        ds.Tables.Clear()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("Code")
        ds.Tables(0).Columns.Add("Code1")

        content()

    End Sub

    ''' <summary>
    ''' fillSMS and smsMessageLoad pair row j with dtSMS column position j, so these eight tokens
    ''' must stay in the same order as the first eight columns of dtSMS.
    ''' </summary>
    Private Sub content()

        For j As Integer = 0 To (7)
            ds.Tables(0).Rows.Add()
        Next

        ds.Tables(0).Rows(0)("Code") = "{BillNo}"
        ds.Tables(0).Rows(1)("Code") = "{BillDateTime}"
        ds.Tables(0).Rows(2)("Code") = "{MembershipNo}"
        ds.Tables(0).Rows(3)("Code") = "{MemberName}"
        ds.Tables(0).Rows(4)("Code") = "{InstallmentName}"
        ds.Tables(0).Rows(5)("Code") = "{BillAmount}"
        ds.Tables(0).Rows(6)("Code") = "{Fine}"
        ds.Tables(0).Rows(7)("Code") = "{Discount}"

        For k = 0 To (7)
            ds.Tables(0).Rows(k)("Code1") = ""
        Next

    End Sub
    ''' <summary>
    ''' Renders the preview for the current member only. It takes the first dtSMS row whose MemberId
    ''' equals memberId; if none matches, rows stays 0.
    ''' </summary>
    Private Sub fillSMS()
        Dim i, rows As Integer
        For i = 0 To dtSMS.Rows.Count - 1

            If dtSMS.Rows(i)("MemberId") = memberId Then
                rows = i
                Exit For
            End If

        Next
        ' Working on copies keeps the tokens in startStr and endStr for later calls.
        fStr = startStr
        eStr = endStr


        For j = 0 To 7


            ' A null value becomes a space, so its token is blanked instead of left in the text.
            If (IsDBNull(dtSMS.Rows(rows)(j))) Then
                ds.Tables(0).Rows(j)("Code1") = " "
            Else
                ds.Tables(0).Rows(j)("Code1") = dtSMS.Rows(rows)(j)
            End If

        Next

        For i = 0 To ds.Tables(0).Rows.Count - 1

            If (Not IsDBNull(ds.Tables(0).Rows(i)("Code1"))) Then
                ' Each pass replaces one token in both halves, so {BillNo} with BillNo 105 becomes
                ' 105. The preview is then rebuilt as start, separator and end, joined by spaces
                ' and trimmed.
                fStr = Replace(fStr, ds.Tables(0).Rows(i)("Code").ToString, ds.Tables(0).Rows(i)("Code1").ToString)
                eStr = Replace(eStr, ds.Tables(0).Rows(i)("Code").ToString, ds.Tables(0).Rows(i)("Code1").ToString)
                txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
            Else
                fStr = Replace(fStr, ds.Tables(0).Rows(i)("Code").ToString, "")
                eStr = Replace(eStr, ds.Tables(0).Rows(i)("Code").ToString, "")
                txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the number of segments the preview needs, which is its length divided by the segment
    ''' size and rounded up. Text longer than oneSMSLen is measured against segSMSLen instead.
    ''' Putting the Double into an Integer rounds it to the nearest value, and b &gt; a adds one
    ''' only when that rounding went down. With a size of 100, 250 characters give 2.5, a 2 and a
    ''' result of 3, while 260 give 2.6, a 3 and a result of 3. A size of 0 or less gives 0.
    ''' </summary>
    Private Function msgcount()
        Dim intOneSmsLen As Integer
        intOneSmsLen = clsSMSPack.oneSMSLen
        Dim b As Double
        If Len(txtSMSPreview.Text) > clsSMSPack.oneSMSLen Then
            intOneSmsLen = clsSMSPack.segSMSLen
        End If
        Dim a As Integer = 0
        lblSMSCount.Text = 0
        If (intOneSmsLen > 0) Then
            b = txtSMSPreview.TextLength / (intOneSmsLen)
            a = b
            If b > a Then
                msgcount = a + 1
            Else
                msgcount = a

            End If


        Else
            msgcount = a
        End If
    End Function

    ''' <summary>
    ''' Checks each condition for sending in turn and stops at the first that fails. Only row 0 of
    ''' dtSMS is checked for a mobile, so dtSMS must hold at least one row.
    ''' </summary>
    Private Function isValidSendSMS() As Boolean

        'Check if the format is selected to send the SMS else exit.
        If ddlSendSMSFormat.SelectedValue = Nothing Or String.IsNullOrWhiteSpace(txtSMSPreview.Text) Then
            uMsgE("Select SMS Format")
            isValidSendSMS = False
            ddlSendSMSFormat.Focus()
            Exit Function
        End If


        'If there is no MobileNo exists for the selected member then exit and display a message.
        If String.IsNullOrWhiteSpace(dtSMS.Rows(0)("MobileNo")) Then
            uMsgE("There is no MobileNo. for the selected member")
            Return False
        End If

        'Check Provider is active or not, Display a message and exit the procedure if the provider is disables.
        'Check Balance is exists or display a message and exit the procedure 
        If Not clsSMSPack.activeProvider() Then Return False

        If Not clsSMSPack.showSMSBalance() Then Return False

        If clsSMSPack.setProviderId = Nothing Then
            uMsgE("There is no active provider")
            Return False
        End If

        If clsSMSPack.includeCode = "Y" Then
            ' memberDetails sets includeCode only when TYPE_OF_MEMBERS is "I".
            If includeCode <> "91" Then
                isValidSendSMS = False
                uMsgI("Invalid Mobile No.")
                Exit Function
            End If


        End If

        Return True
    End Function

    ''' <summary>
    ''' Opens a log file for appending under the startup folder and creates the folder first if
    ''' needed. StartupPath is joined directly to logType, so logType must begin with its own path
    ''' separator to name a subfolder. The file name is year_month_day_hour_minute_second, so each
    ''' second gets a new file. The caller owns the returned writer.
    ''' </summary>
    Private Function OpenLogFile(ByVal logType As String) As StreamWriter
        Dim logDirectory As String
        logDirectory = Application.StartupPath & "" & logType

        'check folder exist or not
        If Not System.IO.Directory.Exists(logDirectory) Then
            System.IO.Directory.CreateDirectory(logDirectory)
        End If

        'Log File name with Date and Time Format
        Dim FDay As String
        Dim FMonth As String
        Dim FYear As String
        Dim FHour As String
        Dim FMinute As String
        Dim FSecond As String
        Dim logFName As String

        FDay = Date.Now.Date.Day
        FMonth = Date.Now.Date.Month
        FYear = Date.Now.Date.Year
        FHour = Date.Now.Hour
        FMinute = Date.Now.Minute
        FSecond = Date.Now.Second
        ' Single digits are padded, so month 3 becomes "03".
        logFName = FYear & "_" & SetToLength(FMonth, 2, "0") & "_" & SetToLength(FDay, 2, "0") & "_" & SetToLength(FHour, 2, "0") & "_" & SetToLength(FMinute, 2, "0") & "_" & SetToLength(FSecond, 2, "0")
        OpenLogFile = File.AppendText(logDirectory & "\" & logFName & ".txt")
    End Function
    ''' <summary>
    ''' Pads strMsg with strFill up to maxLen, on the left unless strPos is "Right". ("7", 2, "0")
    ''' gives "07". StrDup uses only the first character of strFill and rejects a negative count, so
    ''' strMsg must not be longer than maxLen.
    ''' </summary>
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, Optional ByVal strPos As String = "Left") As String
        If strPos = "Right" Then
            strMsg += StrDup(maxLen - strMsg.Length, strFill)
        Else
            strMsg = StrDup(maxLen - strMsg.Length, strFill) & strMsg
        End If
        SetToLength = strMsg
    End Function
    ' This function used to writes the logs to log file.
    Public Sub LogWriteHeading(ByVal logMessage As String, ByVal w As TextWriter)
        ' The line break starts the heading on its own line, and Flush makes it reach the file at
        ' once.
        w.Write(vbCrLf)
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub

    ''' <summary>
    ''' smsMessageLoad uses the preview box as scratch space. When no format is selected, the text
    ''' the user saw is put back; otherwise the box keeps the last row's message.
    ''' </summary>
    Private Sub contentFill()

        Dim sqlComm As SqlCommand = New SqlCommand
        Dim sqlAdapter As New SqlDataAdapter
        Dim dsContent As New DataSet

        msgString = txtSMSPreview.Text


        smsMessageLoad()

        If (ddlSendSMSFormat.SelectedIndex = -1) Then
            txtSMSPreview.Text = msgString
        End If

    End Sub
    ''' <summary>
    ''' Renders every dtSMS row in turn and stores the trimmed text in that row's SMS column. MsgLen
    ''' and MsgCount are read from the preview box, so msgcount() sees this row's text. MsgCount is
    ''' the segment count times MobCount, so 2 segments for 1 mobile give 2.
    ''' </summary>
    Private Sub smsMessageLoad()
        Dim sqlComm As SqlCommand = New SqlCommand
        Dim sqlAdapter As New SqlDataAdapter
        Dim dt As DataTable

        dt = New DataTable

        For k = 0 To dtSMS.Rows.Count - 1

            fStr = startStr
            eStr = endStr


            For j = 0 To 7
                If (IsDBNull(dtSMS.Rows(k)(j))) Then
                    ds.Tables(0).Rows(j)("Code1") = " "
                Else
                    ds.Tables(0).Rows(j)("Code1") = dtSMS.Rows(k)(j)

                End If

            Next

            For i = 0 To ds.Tables(0).Rows.Count - 1

                If (Not IsDBNull(ds.Tables(0).Rows(i)("Code1"))) Then
                    fStr = Replace(fStr, ds.Tables(0).Rows(i)("Code").ToString, ds.Tables(0).Rows(i)("Code1").ToString)
                    eStr = Replace(eStr, ds.Tables(0).Rows(i)("Code").ToString, ds.Tables(0).Rows(i)("Code1").ToString)
                    txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)

                Else
                    fStr = Replace(fStr, ds.Tables(0).Rows(i)("Code").ToString, "")
                    eStr = Replace(eStr, ds.Tables(0).Rows(i)("Code").ToString, "")
                    txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
                End If
            Next
            ' A preview that holds only spaces is emptied, so the row's SMS is empty and sendMsg
            ' skips it.
            If Trim(txtSMSPreview.Text) = "" Then
                txtSMSPreview.Clear()
            End If
            dtSMS.Rows(k)("SMS") = Trim(txtSMSPreview.Text)
            dtSMS.Rows(k)("MsgLen") = txtSMSPreview.Text.Length
            dtSMS.Rows(k)("MsgCount") = msgcount() * dtSMS.Rows(k)("MobCount")
            ' ds.Clear removes the rows but keeps the columns, and content() adds the eight token
            ' rows back for the next dtSMS row.
            ds.Clear()
            content()
        Next

    End Sub

    ''' <summary>
    ''' Runs only when sendSMS is True. A row is tried only if its MobileNo is not DBNull,
    ''' checkMobileValid accepts it and its SMS is not empty; rows that are skipped get no log line.
    ''' Each row that is tried is logged with "Send" or "Not send".
    ''' </summary>
    Private Sub sendMsg()

        If sendSMS = True Then

            Dim msgstatu As String
            Dim MobCheck As Boolean

            For k As Integer = 0 To dtSMS.Rows.Count - 1


                If Not IsDBNull(dtSMS.Rows(k)("MobileNo")) Then
                    MobCheck = checkMobileValid(dtSMS.Rows(k)("MobileNo"))
                Else
                    MobCheck = False
                End If

                If MobCheck = True And dtSMS.Rows(k)("SMS") <> "" Then

                    ' The row is sent only when its MsgCount still fits in smsBal: with smsBal 10,
                    ' msgSend 9 and MsgCount 3, the row and every later one are not sent. msgSend
                    ' is not reset here.
                    If msgSend + dtSMS.Rows(k)("MsgCount") <= clsSMSPack.smsBal Then
                        ' The count is added before sending, so a failed send still uses up its
                        ' share of smsBal.
                        msgSend = msgSend + dtSMS.Rows(k)("MsgCount")

                        If clsSMSPack.sendSMSGeneral(dtSMS.Rows(k)("MobileNo"), dtSMS.Rows(k)("SMS"), "") = True Then
                            msgstatu = "Send"
                        Else
                            msgstatu = "Not send"
                            uMsgE("SMS not send")

                        End If


                        Me.setTextTOFile(w, dtSMS.Rows(k)("MobileNo"), dtSMS.Rows(k)("MemberName"), _
                                           msgstatu, dtSMS.Rows(k)("SMS"))
                    Else
                        Exit For

                    End If
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Builds one log line with fixed columns: the mobile padded to 18, the name followed by 5
    ''' spaces, the status padded to 15 and the message followed by 10 spaces. A mobile longer than
    ''' 18 characters makes SetToLength fail.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As StreamWriter, ByVal mob As String, ByVal strname As String, ByVal strmsgstatus As String, ByVal strmsg As String)

        Dim strNewMessage As String
        Dim strChar As String = " "
        Dim strAlign As String = "Right"

        strNewMessage = SetToLength(mob, 18, strChar, strAlign) & SetToLength(strname, Len(strname) + 5, strChar, strAlign) & SetToLength(strmsgstatus, 15, strChar, strAlign) & SetToLength(strmsg, Len(strmsg) + 10, strChar, strAlign)
        Me.saveSMSFile(strNewMessage, w)
    End Sub
    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As StreamWriter)

        LogWriteSMS(strMsg, w)


    End Sub
    ''' <summary>
    ''' Starts each entry with a line break, then the short date padded to 14 and the short time
    ''' padded to 10, both in the current culture's format. Flush makes the line reach the file at
    ''' once.
    ''' </summary>
    Public Sub LogWriteSMS(ByVal logMessage As String, ByVal w As TextWriter)
        w.Write(vbCrLf)
        Dim currentDate As String = Date.Now.ToShortDateString
        Dim currentTime As String = Date.Now.ToShortTimeString
        logMessage = SetToLength(currentDate, 14, " ", "Right") & SetToLength(currentTime, 10, " ", "Right") & logMessage
        w.WriteLine("{0}", logMessage)
        w.Flush()
    End Sub


End Class
