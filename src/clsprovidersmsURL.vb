''' <summary>
''' Builds SMS provider request URLs from key rows stored per provider. createUrl and createBalUrl
''' each query the provider's active key rows joined with the active account details. createUrl
''' excludes key names starting with BAL, while createBalUrl keeps only those. Each method walks the
''' rows in KeyId order and appends one segment per recognised key name. The password is taken from
''' the first row, passed through specialchar and Decrypt, and URL-escaped. The sending URL ends its
''' recipient, message and schedule segments in the literal words strphoneto, strmsg and
''' strscheduledate. When the query returns no rows, both methods return Nothing.
''' </summary>
Public Class clsprovidersmsURL

    Public Sub New()

    End Sub
    Public Function createUrl(ByVal providerId As Long, Optional ByVal strSchActive As Boolean = False) As String
        Dim strsql As String
        Dim cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        ' Login name, password and sender id come from the account, so they repeat on every key
        ' row. The providerId number is concatenated directly into the SQL text.
        strsql = " select  sk.KeyID,KeyName, KeyValue,spud .SMSLoginUserName ,spud .SMSLoginPassword ,spud .SenderID  " _
                + " from  ProviderSMSUrlKeys as psuk " _
                + " inner join SMSPackUserDetails as spud on psuk.ProviderID =spud.SMSProviderId " _
                + " inner join dbo.SMSKeys as sk on sk.KeyID=psuk.KeyID" _
                + " where ProviderID =" & providerId & " and spud .IsActive  ='A' and psuk .isActive ='A' " _
                + " and sk.KeyName  not like 'BAL%' " _
                + " order by psuk.KeyId "
        cmd = New SqlClient.SqlCommand(strsql, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strpass As String
            ' The password is decoded once from row 0 and reused for the password segment.
            strpass = Decrypt(specialchar(ds.Tables(0).Rows(0)("SMSLoginPassword")))
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1

                ' Segment order follows KeyId, not the If order. The SMSURL value is appended bare
                ' and the user-name segment has no leading "&", so a URL key value such as "send?"
                ' followed by user name "abc" under key "user" gives "send?user=abc".
                If ds.Tables(0).Rows(j)("KeyName") = "SMSURL" Then
                    createUrl = createUrl & ds.Tables(0).Rows(j)("KeyValue")
                ElseIf ds.Tables(0).Rows(j)("KeyName") = "SMSLoginUserName" Then
                    ' Uri.EscapeDataString turns a user name such as "a b" into "a%20b"; the
                    ' sender id below is appended without escaping.
                    createUrl = createUrl & ds.Tables(0).Rows(j)("KeyValue") & "=" & Uri.EscapeDataString(Convert.ToString(ds.Tables(0).Rows(j)("SMSLoginUserName")))

                ElseIf ds.Tables(0).Rows(j)("KeyName") = "SMSLoginPassword" Then
                    ' If(strpass, "") makes a Nothing password produce an empty value, giving
                    ' "&key=".
                    createUrl = createUrl & "&" & ds.Tables(0).Rows(j)("KeyValue") & "=" & Uri.EscapeDataString(If(strpass, ""))

                ElseIf ds.Tables(0).Rows(j)("KeyName") = "SMSSenderId" Then
                    createUrl = createUrl & "&" & ds.Tables(0).Rows(j)("KeyValue") & "=" & ds.Tables(0).Rows(j)("SenderID")
                ElseIf ds.Tables(0).Rows(j)("KeyName") = "SMSReciepient" Then

                    createUrl = createUrl & "&" & ds.Tables(0).Rows(j)("KeyValue") & "=" & "strphoneto"
                ElseIf ds.Tables(0).Rows(j)("KeyName") = "SMSMessageContent" Then
                    createUrl = createUrl & "&" & ds.Tables(0).Rows(j)("KeyValue") & "=" & "strmsg"
                ElseIf ds.Tables(0).Rows(j)("KeyName") = "SMSScheduleDate" And strSchActive = True Then
                    createUrl = createUrl & "&" & ds.Tables(0).Rows(j)("KeyValue") & "=" & "strscheduledate"

                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Works like createUrl but only on BAL-prefixed keys. BalUrl is appended bare, BalUserName
    ''' without a leading "&amp;", and BalPassword with one.
    ''' </summary>
    Public Function createBalUrl(ByVal providerId As Long) As String
        Dim strsql As String
        Dim cmd As New SqlClient.SqlCommand
        Dim da As New SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        strsql = " select  sk.KeyID,KeyName, KeyValue,spud .SMSLoginUserName ,spud .SMSLoginPassword ,spud .SenderID  " _
                + " from  ProviderSMSUrlKeys as psuk " _
                + " inner join SMSPackUserDetails as spud on psuk.ProviderID =spud.SMSProviderId " _
                + " inner join dbo.SMSKeys as sk on sk.KeyID=psuk.KeyID" _
                + " where ProviderID =" & providerId & " and spud .IsActive  ='A' and psuk .isActive ='A' " _
                + " and sk.KeyName   like 'BAL%' " _
                + " order by psuk.KeyId "
        cmd = New SqlClient.SqlCommand(strsql, conMember)
        da = New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim strpass As String
            strpass = Decrypt(specialchar(ds.Tables(0).Rows(0)("SMSLoginPassword")))
            For j As Integer = 0 To ds.Tables(0).Rows.Count - 1
                If ds.Tables(0).Rows(j)("KeyName") = "BalUrl" Then
                    createBalUrl = createBalUrl & ds.Tables(0).Rows(j)("KeyValue")
                ElseIf ds.Tables(0).Rows(j)("KeyName") = "BalUserName" Then
                    createBalUrl = createBalUrl & ds.Tables(0).Rows(j)("KeyValue") & "=" & Uri.EscapeDataString(Convert.ToString(ds.Tables(0).Rows(j)("SMSLoginUserName")))
                ElseIf ds.Tables(0).Rows(j)("KeyName") = "BalPassword" Then
                    createBalUrl = createBalUrl & "&" & ds.Tables(0).Rows(j)("KeyValue") & "=" & Uri.EscapeDataString(If(strpass, ""))
                End If
            Next
        End If
    End Function
End Class
