Imports System
Imports System.Net
Imports System.Data

Imports System.Data.SqlClient

''' <summary>
''' Loads the active SMS provider's account settings from the database and then sends messages or
''' reads the balance through HTTP GET requests to that provider. activeProvider fills the public
''' fields from the first active row and checks that the provider site answers; showSMSBalance calls
''' it first, while sendSMSGeneral and the send methods only read the fields, so activeProvider must
''' have run before any send. sendSMSGeneral picks a send method by setProviderId, each send method
''' escapes the text with replaceSpecialCharater, and smsResult decides success by searching the
''' reply for a provider-specific marker.
''' </summary>
Public Class clsSMSPack

    ''' <summary>
    ''' Filled by activeProvider; the send and balance methods build their URLs from these values.
    ''' </summary>
    Public setuserName, setPwd, setProviderId, setSenderId As String
    Public setProviderShort, setReturnString, includeCode As String
    ''' <summary>
    ''' smsLmt, segSMSLen and oneSMSLen come from the database row, with zeros replaced by defaults;
    ''' smsBal receives the text of a balance reply, converted to Long.
    ''' </summary>
    Public smsBal, smsLmt, segSMSLen, oneSMSLen As Long
    Dim clsProviderURL As New clsprovidersmsURL
    ''' <summary>
    ''' Set True as soon as an active row is loaded, even if the provider site then fails to answer;
    ''' set False only when no active row exists.
    ''' </summary>
    Public activeStatus As Boolean

    ''' <summary>
    ''' Values are compared with the SMSProviderId column, so each member must equal the id stored
    ''' for that provider.
    ''' </summary>
    Public Enum gEnumProviderId
        LM1 = 1             'Business SMS
        MOB = 2             'Mobile SMS
        LM3 = 3             'free sms
        LM4 = 4             'free sms other user
        LM5 = 9          'Intl SMS API
    End Enum

    Public Function activeProvider() As Boolean
        Try
            Dim strSMSURL As String
            Dim cmdScripts As New SqlCommand
            Dim adpScripts As New SqlDataAdapter
            Dim dtsScripts As New DataSet
            ' Only rows with IsActive = 'A' are read, and only the first returned row is used.
            ' ISNULL turns missing lengths into 0, which the defaults below then replace.
            Dim cmdText As String = "SELECT S.SMSProviderId,SMSLoginUserName,SMSLoginPassword,SenderID,SMSProviderShort,ISNULL(MessageMaxLengthLimit,'0') AS MessageMaxLengthLimit, " _
            & " ISNULL(SMSSegmentMaxLength,'0') AS SMSSegmentMaxLength,ISNULL(SMSMaxLength,'0') AS SMSMaxLength,IncludeCountryCode " _
            & " FROM SMSPackUserDetails AS S " _
            & " INNER JOIN SMSProvideMaster AS P ON S.SMSProviderId =P.SMSProviderId " _
            & " WHERE IsActive ='A' "

            cmdScripts = New SqlCommand(cmdText, conMember)
            adpScripts = New SqlDataAdapter(cmdScripts)
            adpScripts.Fill(dtsScripts)
            If dtsScripts.Tables(0).Rows.Count > 0 Then
                smsLmt = dtsScripts.Tables(0).Rows(0).Item("MessageMaxLengthLimit")
                setuserName = dtsScripts.Tables(0).Rows(0).Item("SMSLoginUserName")
                segSMSLen = dtsScripts.Tables(0).Rows(0).Item("SMSSegmentMaxLength")
                setPwd = Decrypt(specialchar(dtsScripts.Tables(0).Rows(0).Item("SMSLoginPassword")))
                oneSMSLen = dtsScripts.Tables(0).Rows(0).Item("SMSMaxLength")
                setSenderId = dtsScripts.Tables(0).Rows(0).Item("SenderID")
                ' setProviderId is a String; comparing it with an enum member converts it to a
                ' number, so "2" matches MOB.
                setProviderId = dtsScripts.Tables(0).Rows(0).Item("SMSProviderId")
                setProviderShort = dtsScripts.Tables(0).Rows(0).Item("SMSProviderShort")
                includeCode = dtsScripts.Tables(0).Rows(0).Item("IncludeCountryCode")

                If setProviderId = gEnumProviderId.LM1 Then
                    strSMSURL = "http://www.businesssms.co.in"
                ElseIf setProviderId = gEnumProviderId.MOB Then
                    strSMSURL = "http://user.smsgateway.example"
                ElseIf setProviderId = gEnumProviderId.LM3 Then
                    strSMSURL = "http://www.full2ads.com"
                ElseIf setProviderId = gEnumProviderId.LM4 Then
                    strSMSURL = "http://alerts.textservice.example"
                ElseIf setProviderId = gEnumProviderId.LM5 Then
                    strSMSURL = "http://lm5.textservice.example"
                End If
                ' Zeros, including those produced by ISNULL, become 450, 160 and 153.
                If smsLmt = 0 Then smsLmt = 450
                If oneSMSLen = 0 Then oneSMSLen = 160
                If segSMSLen = 0 Then segSMSLen = 153
                activeStatus = True
                ' If the id matched no branch, strSMSURL is Nothing, OpenRead throws inside
                ' checkNetConnection, and the error message is shown. On success the site is
                ' opened a second time, and a failure there goes to the Catch below.
                If Not checkNetConnection(strSMSURL) Then
                    uMsgE("Check your SMS Provider Site") : Return False
                Else
                    Using client As WebClient = New WebClient
                        Using stream As IO.Stream = client.OpenRead(strSMSURL)
                            Return True
                        End Using
                    End Using
                End If
            Else
                uMsgI("There is no active provider")
                activeStatus = False
                Return False
            End If
        Catch ex As Exception
            uMsgE(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Any exception, including a null or malformed address, gives False rather than propagating.
    ''' </summary>
    Public Function checkNetConnection(ByVal strSite As String) As Boolean
        Try
            Using client As WebClient = New WebClient()
                Using stream As IO.Stream = client.OpenRead(strSite)
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object. When activeProvider fails or a credential
    ''' is Nothing, it ends without a Return and the caller gets Nothing, not False. It returns True
    ''' after any provider branch, including MOB, which has no balance request and leaves smsBal
    ''' unchanged.
    ''' </summary>
    Public Function showSMSBalance()

        Try
            If activeProvider() Then
                If Not IsNothing(setuserName) And Not IsNothing(setPwd) Then
                    Dim gSMSBal As String
                    If setProviderId = gEnumProviderId.LM1 Then
                        gSMSBal = "http://www.businesssms.co.in/sms.aspx?ID=" & Uri.EscapeDataString(setuserName) & "&pwd=" & Uri.EscapeDataString(setPwd)
                        If gSMSBal <> "" Then
                            Dim client As New WebClient
                            Dim response As String = client.DownloadString(gSMSBal)
                            ' A match at position 1 is ignored by the > 1 test. With "1500 Expires
                            ' ..." the marker is at 6, so Left takes "1500 ", which converts to
                            ' 1500.
                            If InStr(1, Trim(response), "Expires", vbTextCompare) > 1 Then
                                smsBal = Left(Trim(response), InStr(1, Trim(response), "Expires", vbTextCompare) - 1)
                            ElseIf InStr(1, Trim(response), "is", vbTextCompare) > 1 Then
                                ' With "Balance is 200", "is" starts at 9, so Mid starts at 12 and
                                ' yields "200".
                                smsBal = Mid(Trim(response), InStr(1, Trim(response), "is", vbTextCompare) + 3)
                            End If
                        End If
                    ElseIf setProviderId = gEnumProviderId.LM3 Then
                        gSMSBal = "http://www.full2ads.com/app/miscapi/" & Uri.EscapeDataString(setPwd) & "/getBalance/true/"
                        If gSMSBal <> "" Then
                            Dim client As New WebClient
                            Dim response As String = client.DownloadString(gSMSBal)
                            If InStr(1, Trim(response), "BALANCE", vbTextCompare) > 1 Then
                                smsBal = getLM3balance(Trim(response))
                            End If
                        End If
                    ElseIf setProviderId = gEnumProviderId.LM4 Then
                        gSMSBal = "http://alerts.textservice.example/api/v4/?method=account.credits&api_key=" & Uri.EscapeDataString(setPwd)
                        If gSMSBal <> "" Then
                            Dim client As New WebClient
                            Dim response As String = client.DownloadString(gSMSBal)
                            ' The test uses a shorter prefix than getLM4balance. If the helper
                            ' finds no quoted value it returns "", converting that to Long throws,
                            ' and the Catch returns False.
                            If InStr(1, Trim(response), """data"":{""credits""", vbTextCompare) > 1 Then
                                smsBal = getLM4balance(Trim(response))
                            End If
                        End If
                    ElseIf setProviderId = gEnumProviderId.LM5 Then
                        gSMSBal = "http://lm5.textservice.example/api/api.php?ver=1&mode=1&action=get_balance&route=2&login_name=" & Uri.EscapeDataString(setuserName) & "&api_password=" & Uri.EscapeDataString(setPwd)
                        If gSMSBal <> "" Then
                            Dim client As New WebClient
                            Dim response As String = client.DownloadString(gSMSBal)
                            ' The whole reply is stored; a non-numeric reply fails the Long
                            ' conversion and the function returns False.
                            smsBal = response
                        End If
                    End If
                    Return True
                End If

            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The marker is 10 characters long. For {"credits":42,"sent":3} the marker is at 2 and
    ''' ,"sent": is at 14, so Mid(response, 12, 14 - 2 - 10) gives "42".
    ''' </summary>
    Private Function getMOBbalance(ByVal response As String) As String
        Dim creditsText As String = """credits"":"
        'fetching credits instance
        Dim creditsInstance As Integer = InStr(1, response, creditsText, CompareMethod.Binary)
        creditsText = ",""sent"":"
        'fetching sent instance
        Dim sent As String = InStr(1, response, creditsText, CompareMethod.Binary)

        getMOBbalance = Mid(response, creditsInstance + 10, sent - creditsInstance - 10)

    End Function
    ''' <summary>
    ''' For [{"BALANCE":"250"}] the text from the marker on is "BALANCE":"250"}], and removing the
    ''' prefix, "}]" and quotes leaves 250; with no marker the result is "".
    ''' </summary>
    Private Function getLM3balance(ByVal response As String) As String
        Dim creditsText As String = """credits"":"
        creditsText = """BALANCE"":"""
        Dim creditsInstance As Integer
        Dim credits As String
        'fetching prefix instance
        creditsInstance = InStr(1, response, creditsText, CompareMethod.Binary)
        If creditsInstance > 0 Then
            credits = Mid(response, creditsInstance)
            credits = Replace(credits, """BALANCE"":""", "")
            credits = Replace(credits, "}]", "")
            credits = Replace(credits, """", "")
        Else
            credits = ""
        End If

        getLM3balance = credits

    End Function
    ''' <summary>
    ''' For {"status":"OK","data":{"credits":"75"}} the text from the prefix on loses the prefix,
    ''' "}}" and the quotes, leaving 75; with no prefix the result is "".
    ''' </summary>
    Private Function getLM4balance(ByVal response As String) As String
        Dim creditsText As String = """data"":{""credits"":"""
        Dim creditsInstance As Integer
        Dim credits As String
        'fetching prefix instance
        creditsInstance = InStr(1, response, creditsText, CompareMethod.Binary)
        If creditsInstance > 0 Then
            credits = Mid(response, creditsInstance)
            credits = Replace(credits, creditsText, "")
            credits = Replace(credits, "}}", "")
            credits = Replace(credits, """", "")
        Else
            credits = ""
        End If

        getLM4balance = credits
    End Function
    ''' <summary>
    ''' Matching ignores case. An id that matches no provider gets the default False.
    ''' </summary>
    Private Function smsResult(ByVal result As String) As Boolean

        If setProviderId = gEnumProviderId.LM1 Then
            If InStr(1, Trim(result), "Submitted", vbTextCompare) > 0 Then
                Return True
            Else
                Return False
            End If
        ElseIf setProviderId = gEnumProviderId.MOB Then
            If InStr(1, Trim(result), """rejected"":0", vbTextCompare) > 0 Then
                Return True
            Else
                Return False
            End If
        ElseIf setProviderId = gEnumProviderId.LM3 Then
            If InStr(1, Trim(result), "SHOOT", vbTextCompare) > 0 Then
                Return True
            Else
                Return False
            End If
        ElseIf setProviderId = gEnumProviderId.LM4 Then 'lm4
            If InStr(1, Trim(result), """status"":""OK""", vbTextCompare) > 0 Then
                Return True
            Else
                Return False
            End If
        ElseIf setProviderId = gEnumProviderId.LM5 Then 'lm5
            If InStr(1, Trim(result), ":91", vbTextCompare) > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function
    ''' <summary>
    ''' Phone numbers and sender id go into the URL unescaped, and credentials are escaped with
    ''' Uri.EscapeDataString. A DownloadString failure is not caught here and reaches the caller.
    ''' </summary>
    Public Function sendMOBSMS(ByVal strPhoneNos As String, ByVal strMsg As String) As Boolean
        strMsg = replaceSpecialCharater(strMsg)
        Dim gsmURL As String = "http://user.smsgateway.example/api/v1/sms/single.json?token=" & Uri.EscapeDataString(Trim(setPwd)) & "&msisdn=" & strPhoneNos _
        & "&text=" & strMsg & "&sender_id=" & setSenderId & "&route=TRANS"
        Dim client As New WebClient()
        Dim result As String = client.DownloadString(gsmURL)
        Return smsResult(result)
    End Function

    Public Function sendLM1SMS(ByVal strPhoneNos As String, ByVal strMsg As String) As Boolean
        strMsg = replaceSpecialCharater(strMsg)
        Dim gsmURL As String = "http://www.businesssms.co.in/sms.aspx?ID=" & Uri.EscapeDataString(setuserName) & "&Pwd=" & Uri.EscapeDataString(setPwd) _
            & "&PhNo=" & strPhoneNos & "&Text=" & strMsg
        Dim client As New WebClient()
        Dim result As String = client.DownloadString(gsmURL)
        Return smsResult(result)
    End Function

    Public Function sendLM3SMS(ByVal strPhoneNos As String, ByVal strMsg As String) As Boolean
        strMsg = replaceSpecialCharater(strMsg)
        ' This provider takes setPwd as the key and setuserName as the route id.
        Dim gsmURL As String = "http://www.full2ads.com/app/smsapi/index.php?key=" & Uri.EscapeDataString(Trim(setPwd)) & "&campaign=0" _
        & "&routeid=" & Uri.EscapeDataString(Trim(setuserName)) & "&type=text&contacts=" & strPhoneNos & "&senderid=" & setSenderId _
        & "&msg=" & strMsg
        Dim client As New WebClient()
        Dim result As String = client.DownloadString(gsmURL)
        Return smsResult(result)
    End Function
    Public Function sendLM4SMS(ByVal strPhoneNos As String, ByVal strMsg As String) As Boolean
        strMsg = replaceSpecialCharater(strMsg)
        Dim gsmURL As String = "http://alerts.textservice.example/api/v4/?method=sms&api_key=" & Uri.EscapeDataString(Trim(setPwd)) _
            & "&to=" & strPhoneNos & "&sender=" & setSenderId & "&message=" & strMsg
        Dim client As New WebClient()
        Dim result As String = client.DownloadString(gsmURL)
        Return smsResult(result)
    End Function

    Public Function sendLM5SMS(ByVal strPhoneNos As String, ByVal strMsg As String) As Boolean
        strMsg = replaceSpecialCharater(strMsg)
        Dim gsmURL As String = "http://lm5.textservice.example/api/api.php?ver=1&mode=1&action=push_sms&type=1&route=2" _
            & "&login_name=" & Uri.EscapeDataString(setuserName) & "&api_password=" & Uri.EscapeDataString(Trim(setPwd)) & "&message=" & strMsg _
            & "&number=" & strPhoneNos & "&sender=" & setSenderId
        Dim client As New WebClient()
        Dim result As String = client.DownloadString(gsmURL)
        Return smsResult(result)
    End Function
    ''' <summary>
    ''' Unmatched provider ids return the default False. A send method's network exception passes
    ''' through to the caller.
    ''' </summary>
    Public Function sendSMSGeneral(ByVal strPhoneNo As String, ByVal strMsg As String, Optional ByVal ScheduledTime As String = "") As Boolean

        If setProviderId = gEnumProviderId.LM1 Then
            Return sendLM1SMS(strPhoneNo, strMsg)
        ElseIf setProviderId = gEnumProviderId.MOB Then
            Return sendMOBSMS(strPhoneNo, strMsg)
        ElseIf setProviderId = gEnumProviderId.LM3 Then
            Return sendLM3SMS(strPhoneNo, strMsg)
        ElseIf setProviderId = gEnumProviderId.LM4 Then 'lm4
            Return sendLM4SMS(strPhoneNo, strMsg)
        ElseIf setProviderId = gEnumProviderId.LM5 Then 'lm5
            Return sendLM5SMS(strPhoneNo, strMsg)
        End If
    End Function

    ''' <summary>
    ''' Percent-encodes only the listed characters; all other text, spaces included, is left as it
    ''' is.
    ''' </summary>
    Public Function replaceSpecialCharater(ByVal msg As String) As String
        Dim msg1 As String = msg
        ' % must go first, or the % in codes added later would be encoded again: "50%&x" becomes
        ' "50%25&x" and then "50%25%26x", while doing % last would turn %26 into %2526.
        msg1 = Replace(msg1, "%", "%25")
        msg1 = Replace(msg1, """", "%22")
        msg1 = Replace(msg1, "&", "%26")
        msg1 = Replace(msg1, "+", "%2B")
        msg1 = Replace(msg1, "#", "%23")
        msg1 = Replace(msg1, "*", "%2A")
        msg1 = Replace(msg1, "!", "%21")
        msg1 = Replace(msg1, ",", "%2C")
        msg1 = Replace(msg1, "\", "%5C")
        msg1 = Replace(msg1, "$", "%24")
        msg1 = Replace(msg1, "/", "%2F")
        msg1 = Replace(msg1, ":", "%3A")
        msg1 = Replace(msg1, ";", "%3B")
        msg1 = Replace(msg1, "@", "%40")
        ' CR LF is replaced before lone LF, so a Windows line break gives one %0a; a lone CR is
        ' kept.
        msg1 = Replace(msg1, vbNewLine, "%0a")
        msg1 = Replace(msg1, Chr(10), "%0a")
        Return msg1
    End Function

    ''' <summary>
    ''' Tries the http address and then the https one; only when both fail does it show the message
    ''' and return False.
    ''' </summary>
    Public Function CheckInternetConnection() As Boolean
        Try
            Dim url As String = "http://www.google.com"
            Using client As WebClient = New WebClient()
                Using stream As IO.Stream = client.OpenRead(url)
                    Return True
                End Using
            End Using

        Catch ex As Exception
            Try
                Dim url As String = "https://www.google.com"
                Using client As WebClient = New WebClient()
                    Using stream As IO.Stream = client.OpenRead(url)
                        Return True
                    End Using
                End Using

            Catch ex1 As Exception
                uMsgI("No Internet access")
                Return False
            End Try

        End Try
    End Function
End Class
