' Builds per-member SMS messages for miscellaneous fee bills and handles the form's buttons, fee
' grid and payment-mode controls. Member and bill rows from the database are copied into dtSMS,
' whose first eight columns line up in order with the eight placeholder rows of ds.Tables(0). A
' message is made by replacing each placeholder in startStr and endStr with the matching column
' value and joining the two around strReplace; txtSMSPreview serves both as the visible preview
' and as scratch space while this runs. sendMsg sends each row while the running count fits the
' balance and logs each attempt as a fixed-width line. Save and cancel each run in one transaction
' on conMember, rolled back on error.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form
    Implements IObserver

    ''' <summary>
    ''' Copies the member (and, in edit mode, bill) rows into dtSMS by position, so dtSMS must be
    ''' empty first: row i of the source is written into row i of dtSMS right after that row is
    ''' added. The message columns start blank and MobCount at 1.
    ''' </summary>
    Private Sub fillNewSMSDetails()
        Dim dtNewSMS As New DataTable
        dtNewSMS = memberDetails()

        For i = 0 To dtNewSMS.Rows.Count - 1
            dtSMS.Rows.Add()
            dtSMS.Rows(i)("BillNo") = dtNewSMS.Rows(i)("BillNo")
            dtSMS.Rows(i)("BillDateTime") = dtNewSMS.Rows(i)("BillDateTime")
            dtSMS.Rows(i)("MembershipNo") = dtNewSMS.Rows(i)("MembershipNo")
            dtSMS.Rows(i)("MemberName") = dtNewSMS.Rows(i)("MemberName")
            dtSMS.Rows(i)("Information4") = dtNewSMS.Rows(i)("Information4")
            dtSMS.Rows(i)("Information5") = dtNewSMS.Rows(i)("Information5")
            dtSMS.Rows(i)("Information6") = dtNewSMS.Rows(i)("Information6")
            dtSMS.Rows(i)("BillAmount") = dtNewSMS.Rows(i)("BillAmount")
            dtSMS.Rows(i)("MemberId") = dtNewSMS.Rows(i)("MemberId")
            dtSMS.Rows(i)("MobileNo") = dtNewSMS.Rows(i)("MobileNo").ToString
            dtSMS.Rows(i)("SMS") = ""
            dtSMS.Rows(i)("MobCount") = 1
            dtSMS.Rows(i)("MsgLen") = 0
            dtSMS.Rows(i)("MsgCount") = 0
        Next
    End Sub

    ''' <summary>
    ''' In edit mode reads the saved bill joined to the member and its preferred mobile; otherwise
    ''' reads only the member, so no bill exists yet. Either way the country code of the first row
    ''' is kept in includeCode for isValidSend.
    ''' </summary>
    Private Function memberDetails()
        Dim dtMemberDetails As New DataTable

        If editMode = True Then
            dtMemberDetails = getDataTable("SELECT DISTINCT  BillNo,BillDate + '' + BillTime " & _
                                       "AS billDateTime,MembershipNo,MemberName,Information4,Information5, Information6, BillAmount, MiscFeesCollection.MemberId," & _
                                        "ISNULL(CountryCode,'')+MobNo AS MobileNo,CountryCode " & _
                             "FROM MiscFeesCollection  INNER JOIN MiscFeesCollectionDet ON MiscFeesCollection.BillNoId=MiscFeesCollectionDet.BillNoId" & _
                             "  INNER JOIN Member ON MiscFeesCollection.MemberId=Member.MemberId  " & _
                              "INNER JOIN MemberMob ON MiscFeesCollection.MemberId=MemberMob.MemberId AND PrefredMob='Y' " & _
                            "WHERE MiscFeesCollection.MemberId=" & memberId & _
                            " AND MiscFeesCollection.BillNoId =" & billNoId, conMember, Nothing)
            If dtMemberDetails.Rows.Count > 0 Then
                includeCode = dtMemberDetails.Rows(0)("CountryCode")
            End If
        Else
            ' The member-only query has no bill columns, so they are added below as empty strings
            ' to keep the same column names as the edit-mode result that fillNewSMSDetails copies
            ' by name.
            dtMemberDetails = getDataTable("SELECT MembershipNo,MemberName,Information4,Information5,Information6, Member.MemberId," & _
                                            "ISNULL(CountryCode,'')+MobNo AS MobileNo,CountryCode " & _
                             "FROM Member " & _
                              " INNER JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y'" & _
                            " WHERE Member.MemberId=" & memberId, conMember, Nothing)

            If dtMemberDetails.Rows.Count > 0 Then
                dtMemberDetails.Columns.Add("BillNo")
                dtMemberDetails.Columns.Add("BillDateTime")
                dtMemberDetails.Columns.Add("BillAmount")
                dtMemberDetails.Rows(0)("BillNo") = ""
                dtMemberDetails.Rows(0)("BillDateTime") = ""
                dtMemberDetails.Rows(0)("BillAmount") = ""

                includeCode = dtMemberDetails.Rows(0)("CountryCode")
            End If
        End If

        Return dtMemberDetails
    End Function

    ''' <summary>
    ''' Column order matters: the first eight columns must match the order of the placeholder rows
    ''' made in content, because fillSMS and smsMessageLoad pair them by index 0 to 7. Clear removes
    ''' only rows, so this adds the columns again and can run only once on a table that lacks them,
    ''' or Columns.Add throws on the duplicate name.
    ''' </summary>
    Private Sub dtSMSColAdd()
        dtSMS.Clear()
        dtSMS.Columns.Add("BillNo")
        dtSMS.Columns.Add("BillDateTime")
        dtSMS.Columns.Add("MembershipNo")
        dtSMS.Columns.Add("MemberName")
        dtSMS.Columns.Add("Information4")
        dtSMS.Columns.Add("Information5")
        dtSMS.Columns.Add("Information6")
        dtSMS.Columns.Add("BillAmount")
        dtSMS.Columns.Add("MemberId")
        dtSMS.Columns.Add("MobileNo")
        dtSMS.Columns.Add("SMS")
        dtSMS.Columns.Add("MobCount")
        dtSMS.Columns.Add("MsgLen")
        dtSMS.Columns.Add("MsgCount")
    End Sub

    ''' <summary>
    ''' Rebuilds ds as a single table of placeholder (Code) and value (Code1) pairs and fills it
    ''' with the eight placeholders.
    ''' </summary>
    Private Sub dsColAdd()
        ds.Tables.Clear()
        ds.Tables.Add()
        ds.Tables(0).Columns.Add("Code")
        ds.Tables(0).Columns.Add("Code1")
        content()
    End Sub

    ''' <summary>
    ''' Appends eight rows each time, so the table must be empty first; smsMessageLoad calls
    ''' ds.Clear before calling this again so the table stays at exactly eight rows.
    ''' </summary>
    Private Sub content()
        For intR As Integer = 0 To 7
            ds.Tables(0).Rows.Add()
        Next

        ds.Tables(0).Rows(0)("Code") = "{" & "BillNo" & "}"
        ds.Tables(0).Rows(1)("Code") = "{" & "BillDateTime" & "}"
        ds.Tables(0).Rows(2)("Code") = "{" & "MembershipNo" & "}"
        ds.Tables(0).Rows(3)("Code") = "{" & "MemberName" & "}"
        ds.Tables(0).Rows(4)("Code") = "{" & "Information4" & "}"
        ds.Tables(0).Rows(5)("Code") = "{" & "Information5" & "}"
        ds.Tables(0).Rows(6)("Code") = "{" & "Information6" & "}"
        ds.Tables(0).Rows(7)("Code") = "{" & "BillAmount" & "}"

        For intR As Integer = 0 To 7
            ds.Tables(0).Rows(intR)("Code1") = ""
        Next

    End Sub

    ''' <summary>
    ''' Builds the preview for the current member. If no dtSMS row has this MemberId, intR stays 0
    ''' and the first row is used.
    ''' </summary>
    Private Sub fillSMS()
        Dim intR As Integer
        For i = 0 To dtSMS.Rows.Count - 1
            If dtSMS.Rows(i)("MemberId") = memberId Then
                intR = i
                Exit For
            End If
        Next

        ' Starts again from the unreplaced template parts so placeholders from an earlier call are
        ' not already gone.
        fStr = startStr
        eStr = endStr

        ' Null values become a single space, so a placeholder for a missing value is replaced by a
        ' blank rather than left in the text.
        For intR1 As Integer = 0 To 7
            If IsDBNull(dtSMS.Rows(intR)(intR1)) Then
                ds.Tables(0).Rows(intR1)("Code1") = " "
            Else
                ds.Tables(0).Rows(intR1)("Code1") = dtSMS.Rows(intR)(intR1)
            End If
        Next

        ' Each pass replaces one placeholder in both parts and rewrites the preview; after the
        ' last pass all eight are done. For example, with BillAmount 500, a startStr of "Paid
        ' {BillAmount}" becomes "Paid 500".
        For intR1 As Integer = 0 To ds.Tables(0).Rows.Count - 1
            If Not IsDBNull(ds.Tables(0).Rows(intR1)("Code1")) Then
                fStr = Replace(fStr, ds.Tables(0).Rows(intR1)("Code").ToString, ds.Tables(0).Rows(intR1)("Code1").ToString)
                eStr = Replace(eStr, ds.Tables(0).Rows(intR1)("Code").ToString, ds.Tables(0).Rows(intR1)("Code1").ToString)
                txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
            Else
                fStr = Replace(fStr, ds.Tables(0).Rows(intR1)("Code").ToString, "")
                eStr = Replace(eStr, ds.Tables(0).Rows(intR1)("Code").ToString, "")
                txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fails only when no format is selected and the preview is also blank, so a typed preview with
    ''' no format passes. When the SMS pack requires a country code, the member's code read in
    ''' memberDetails must be exactly "91".
    ''' </summary>
    Private Function isValidSend() As Boolean
        If ddlSendSMSFormat.SelectedValue = Nothing And String.IsNullOrWhiteSpace(txtSMSPreview.Text) Then
            uMsgE("Select SMS Format")
            isValidSend = False
            ddlSendSMSFormat.Focus()
        ElseIf clsSMSPack.setProviderId = Nothing Then
            uMsgE("There is no active provider")
            isValidSend = False
        ElseIf clsSMSPack.includeCode = "Y" Then
            If includeCode <> "91" Then
                isValidSend = False
                uMsgI("Invalid Mobile No.")
            Else
                isValidSend = True
            End If
        Else
            isValidSend = True
        End If
    End Function
    ''' <summary>
    ''' Opens, or creates, a log file under LogSMS in the start-up folder, named
    ''' year_month_day_hour_minute_second with each part after the year padded to two digits, so
    ''' month 3 gives "03". File.AppendText appends if that name exists; the caller owns the writer.
    ''' </summary>
    Private Function OpenLogFile() As StreamWriter
        Dim logDir As String
        Dim strdate As String
        Dim strMonth As String
        Dim strYear As String
        Dim strHour As String
        Dim strMin As String
        Dim strSec As String
        Dim strFileName As String

        logDir = System.Windows.Forms.Application.StartupPath & "\LogSMS"
        If Not Directory.Exists(logDir) Then
            Directory.CreateDirectory(logDir)
        End If

        strdate = CStr(DateTime.Now.Date.Day)
        strMonth = CStr(DateTime.Now.Date.Month)
        strYear = CStr(DateTime.Now.Date.Year)
        strHour = CStr(DateTime.Now.Hour)
        strMin = CStr(DateTime.Now.Minute)
        strSec = CStr(DateTime.Now.Second)
        strFileName = strYear & "_" & SetToLength(strMonth, 2, "0", "Left") & "_" & SetToLength(strdate, 2, "0", "Left") & "_" & SetToLength(strHour, 2, "0", "Left") & "_" & SetToLength(strMin, 2, "0", "Left") & "_" & SetToLength(strSec, 2, "0", "Left")
        OpenLogFile = File.AppendText(logDir & "\" & strFileName & ".txt")
    End Function
    ''' <summary>
    ''' Pads strMsg with strFill up to maxLen, on the right for "Right" and on the left for any
    ''' other value; "7" to length 2 with "0" on the left gives "07". Input longer than maxLen makes
    ''' a negative count, which StrDup rejects with an exception, so callers pass widths at least as
    ''' long as the text.
    ''' </summary>
    Private Function SetToLength(ByVal strMsg As String, ByVal maxLen As Integer, ByVal strFill As String, ByVal strPos As String) As String

        If strPos = "Right" Then
            strMsg = strMsg & StrDup(maxLen - (strMsg.Length), strFill)
        Else
            strMsg = StrDup(maxLen - (strMsg.Length), strFill) & strMsg
        End If
        Return strMsg
    End Function
    ''' <summary>
    ''' Writes a blank line and then the message, and flushes so the text reaches the file even
    ''' while the writer stays open.
    ''' </summary>
    Sub LogWriteHeading(ByVal logMessage As String, ByVal w As TextWriter)

        ' Write a line to the log file.
        w.Write(vbCrLf)

        w.WriteLine("{0}", logMessage)

        ' Update the underlying file.
        w.Flush()
    End Sub

    ''' <summary>
    ''' The preview is saved before smsMessageLoad, which leaves the last member's message in the
    ''' box; when no format is selected the saved text is put back.
    ''' </summary>
    Private Sub contentFill()
        Dim cmd0 As New System.Data.SqlClient.SqlCommand
        Dim daCustomField As New SqlDataAdapter
        Dim dsCustomfield As New DataSet

        msgString = txtSMSPreview.Text

        smsMessageLoad()

        If ddlSendSMSFormat.SelectedIndex = -1 Then
            txtSMSPreview.Text = msgString
        End If

    End Sub
    ''' <summary>
    ''' Builds and stores the message for every dtSMS row, using the same placeholder replacement as
    ''' fillSMS, and records its length and message count.
    ''' </summary>
    Private Sub smsMessageLoad()
        Dim cmd0 As New System.Data.SqlClient.SqlCommand
        Dim daCustomField As New SqlDataAdapter
        Dim dsCustomfield As New DataTable

        For i = 0 To dtSMS.Rows.Count - 1
            fStr = startStr
            eStr = endStr

            ' Value columns 0 to 7 of the row are paired by index with placeholder rows 0 to 7.
            For intR As Integer = 0 To 7
                If IsDBNull(dtSMS.Rows(i)(intR)) Then
                    ds.Tables(0).Rows(intR)("Code1") = " "
                Else
                    ds.Tables(0).Rows(intR)("Code1") = dtSMS.Rows(i)(intR)
                End If
            Next

            For intR2 As Integer = 0 To ds.Tables(0).Rows.Count - 1
                If Not IsDBNull(ds.Tables(0).Rows(intR2)("Code1")) Then
                    fStr = Replace(fStr, ds.Tables(0).Rows(intR2)("Code").ToString, ds.Tables(0).Rows(intR2)("Code1").ToString)
                    eStr = Replace(eStr, ds.Tables(0).Rows(intR2)("Code").ToString, ds.Tables(0).Rows(intR2)("Code1").ToString)
                    txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
                Else
                    fStr = Replace(fStr, ds.Tables(0).Rows(intR2)("Code").ToString, "")
                    eStr = Replace(eStr, ds.Tables(0).Rows(intR2)("Code").ToString, "")
                    txtSMSPreview.Text = Trim(fStr & " " & strReplace & " " & eStr)
                End If
            Next

            If Trim(txtSMSPreview.Text) = "" Then
                txtSMSPreview.Clear()
            End If

            dtSMS.Rows(i)("SMS") = Trim(txtSMSPreview.Text)
            ' Both figures are read from the trimmed preview, so they match the stored SMS text.
            dtSMS.Rows(i)("MsgLen") = (txtSMSPreview.Text).Length
            dtSMS.Rows(i)("MsgCount") = msgcount() * dtSMS.Rows(i)("MobCount")
            ' Clearing and refilling resets the placeholder table to its eight rows for the next
            ' member; without ds.Clear, content would append eight more rows.
            ds.Clear()
            content()
        Next
    End Sub

    ''' <summary>
    ''' Runs only when sendSMS is set. A row needs a mobile number that passes checkMobileValid and
    ''' a non-empty message.
    ''' </summary>
    Private Sub sendMsg()
        If sendSMS = True Then
            Dim status As String
            Dim validPhone As Boolean
            For intR = 0 To dtSMS.Rows.Count - 1
                If Not IsDBNull(dtSMS.Rows(intR)("MobileNo")) Then
                    validPhone = checkMobileValid(dtSMS.Rows(intR)("MobileNo"))
                Else
                    validPhone = False
                End If
                If validPhone = True And dtSMS.Rows(intR)("SMS") <> "" Then
                    ' A row is sent only when its count still fits in the balance. With a balance
                    ' of 10 and 9 already counted, a row of 3 is not sent. The loop stops at the
                    ' first row that does not fit.
                    If msgSend + dtSMS.Rows(intR)("MsgCount") <= clsSMSPack.smsBal Then
                        ' The count is added before the send, so a failed send still uses its
                        ' share of the balance in this tally.
                        msgSend = msgSend + dtSMS.Rows(intR)("MsgCount")
                        If clsSMSPack.sendSMSGeneral(dtSMS.Rows(intR)("MobileNo"), dtSMS.Rows(intR)("SMS"), "") = True Then
                            status = "Send"
                        Else
                            status = "Not send"
                        End If
                        ' Every attempt, sent or not, is logged to the writer w along with its
                        ' status.
                        setTextTOFile(w, dtSMS.Rows(intR)("MobileNo"), dtSMS.Rows(intR)("MemberName"), status, dtSMS.Rows(intR)("SMS"))
                    Else
                        Exit For
                    End If
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Builds one fixed-width log line: mobile padded to 18, name plus 5 spaces, status padded to
    ''' 15, message plus 10 spaces. VB names ignore case, so strMsg is the strmsg parameter and is
    ''' overwritten only after its old value has been read on the right.
    ''' </summary>
    Private Sub setTextTOFile(ByVal w As StreamWriter, ByVal mob As String, ByVal strname As String, ByVal strmsgstatus As String, ByVal strmsg As String)
        Dim fillChar As String = " "
        Dim fillDir As String = "Right"
        strMsg = SetToLength(mob, 18, fillChar, fillDir) & _
        SetToLength(strname, Len(strname) + 5, fillChar, fillDir) & _
        SetToLength(strmsgstatus, 15, fillChar, fillDir) & _
        SetToLength(strmsg, Len(strmsg) + 10, fillChar, fillDir)
        saveSMSFile(strMsg, w)
    End Sub
    Private Sub saveSMSFile(ByVal strMsg As String, ByVal w As StreamWriter)
        LogWriteSMS(strMsg, w)
    End Sub
    ''' <summary>
    ''' Prefixes the line with the short date padded to 14 and the short time padded to 10, so log
    ''' columns line up when those strings fit the widths.
    ''' </summary>
    Sub LogWriteSMS(ByVal logMessage As String, ByVal w As TextWriter)
        Dim strgDate As String
        Dim strgTime As String

        ' Write a line to the log file.
        w.Write(vbCrLf)
        strgDate = (System.DateTime.Now.ToShortDateString)
        strgTime = (System.DateTime.Now.ToShortTimeString)
        logMessage = SetToLength(strgDate, 14, " ", "Right") & SetToLength(strgTime, 10, " ", "Right") & logMessage

        w.WriteLine("{0}", logMessage)

        ' Update the underlying file.
        w.Flush()
    End Sub
    ''' <summary>
    ''' Shows the chosen payment mode in bold and the rest as regular; when cash, bank and UPI are
    ''' all unchecked, cheque is the one made bold.
    ''' </summary>
    Private Sub setRadiobutton()
        If rbtnByCash.Checked = True Then
            rbtnByCash.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rbtnByCheque.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbBank.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbUPI.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        ElseIf rdbBank.Checked = True Then
            rbtnByCash.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rbtnByCheque.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbBank.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rdbUPI.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        ElseIf rdbUPI.Checked = True Then
            rbtnByCash.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rbtnByCheque.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbBank.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbUPI.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
        Else
            rbtnByCash.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rbtnByCheque.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
            rdbBank.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
            rdbUPI.Font = New Drawing.Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        End If
    End Sub

    Private Sub frmMiscFeesCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call init()
            ' With a format already chosen, the combo is filled only if that format has detail
            ' rows for this form; the chosen format is then selected either way.
            If gSelCustomFormatID <> -1 Then
                If isExistingRecord("CustomFormat CF INNER JOIN CustomFormatDet CFD ON CF.FormatId=CFD.FormatId", "CF.FormatId=" & gSelCustomFormatID & " AND FormName=" & strSQL(cnstformCaption)) Then
                    Call initCombo("")
                End If
                ddlSMSFormat.SelectedValue = gSelCustomFormatID
            Else
                Call initCombo("")
            End If
            Timer1.Enabled = True
            txtBillTime.Text = TimeValue(CStr(DateTime.Now))
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' The flag is cleared right after the commit, so an error in refreshFrm does not try to roll
    ''' back a committed transaction.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim trnItem As SqlTransaction
        Dim blnTrnBegun As Boolean
        Try
            If isSavable() Then
                Cursor = Cursors.WaitCursor
                trnItem = conMember.BeginTransaction
                blnTrnBegun = True
                save(trnItem)
                trnItem.Commit()
                blnTrnBegun = False
                refreshFrm()
                Cursor = Cursors.Default
            End If
            ' Sending is allowed only for a saved bill, that is in edit mode.
            If editMode = False Then
                btnSend.Enabled = False
            Else
                btnSend.Enabled = True
            End If
        Catch ex As Exception
            If blnTrnBegun Then
                trnItem.Rollback()
            End If
            errorTrap(ex.Message, "Item")
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' A return id of -1 means nothing was chosen. The form is refreshed before loading so old
    ''' values do not remain, and billNoId is set before edit mode and the SMS details are set up,
    ''' since the edit-mode query in memberDetails filters on it.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Try
            Cursor = Cursors.WaitCursor
            editFees()
            If gSelectReturnId <> -1 Then
                refreshFrm()
                loadFees(gSelectReturnId)
                billNoId = gSelectReturnId
                cmbFees.Focus()
                editMode = changeMode(Me, cnstformCaption, True)
                fillSMSDetails()
            End If

            If editMode = False Then
                btnSend.Enabled = False
            Else
                btnSend.Enabled = True
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Reverses the bill according to payMode: "C", "B" and "U" each have their own update, and any
    ''' other value is handled as cheque, which is updated and then deleted in the same transaction.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim trnItem As SqlTransaction
        Dim blnTrnBegun As Boolean
        Try
            If isCancel() Then
                trnItem = conMember.BeginTransaction
                blnTrnBegun = True
                If payMode = "C" Then
                    updateCashDet(trnItem)
                ElseIf payMode = "B" Then
                    updateBankDet(trnItem)
                ElseIf payMode = "U" Then
                    updateUPIDet(trnItem)
                Else
                    updateChqDet(trnItem)
                    deleteChqDet(trnItem)
                End If
                trnItem.Commit()
                blnTrnBegun = False
                refreshFrm()
            End If
        Catch ex As Exception
            If blnTrnBegun Then
                trnItem.Rollback()
            End If
            errorTrap(ex.Message, "Item")
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' dtSMS is emptied and memberId set before fillNewSMSDetails, because memberDetails queries by
    ''' memberId and the copy writes rows by index from 0.
    ''' </summary>
    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            Cursor = Cursors.WaitCursor
            editMember()
            If gSelectReturnId <> -1 Then
                dtSMS.Rows.Clear()
                loadMember(gSelectReturnId)
                memberId = gSelectReturnId
                txtMemberName.ReadOnly = True
                txtMemNo.ReadOnly = True
                cmbFees.Focus()
                fillNewSMSDetails()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' grdId of -1 means a new entry placed at the row from rowCount; otherwise the row picked by
    ''' double-click is overwritten. A grid row is added only when the target index is one past the
    ''' last row.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If isAddable() Then
                Dim intR As Integer
                If grdId = -1 Then
                    intR = rowCount()
                Else
                    intR = grdId
                End If
                If intR = gvFees.RowCount Then
                    gvFees.Rows.Add()
                End If
                addToGrid(intR)
                grdId = -1
                refershAdd()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub gvFees_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gvFees.CellDoubleClick
        Try
            ' Only filled rows load into the editors: column 0 holds the fee selection and column
            ' 4 the amount. Setting grdId makes the next Add replace this row.
            If Not String.IsNullOrWhiteSpace(gvFees.Item(0, gvFees.CurrentRow.Index).Value) Then
                grdId = gvFees.CurrentRow.Index
                cmbFees.SelectedValue = gvFees.Item(0, grdId).Value
                txtAmount.Text = gvFees.Item(4, grdId).Value
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub gvFees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gvFees.KeyDown
        Try
            ' Key value 46 is Delete. On an empty row the key is suppressed; on a filled row a
            ' blank row is appended and the key is left to the grid.
            If e.KeyValue = 46 Then
                If String.IsNullOrWhiteSpace(gvFees.Item(0, gvFees.CurrentRow.Index).Value) Then
                    e.SuppressKeyPress = True
                Else
                    gvFees.Rows.Add()
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub gvFees_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gvFees.SelectionChanged
        addSlNo()
    End Sub
    Private Sub txtAmountPaid_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountPaid.TextChanged
        Try
            ' Val turns text that is not a number into 0, so a paid amount of "600" against a bill
            ' of "500" gives 100, and an empty paid box gives -500.
            txtBalance.Text = Val(txtAmountPaid.Text) - Val(txtBillAmount.Text)
        Catch ex As Exception

        End Try
    End Sub

End Class
