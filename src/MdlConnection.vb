' Opens SQL Server connections for the shared connection variables and splits comma-separated
' login strings into fields. setConnection must run on a variable before that variable is used for
' queries. The three getters read fields 0, 1 and 2 of the same string.
Imports System.Data.SqlClient
Module mdlConnection

    Public conCompany As SqlConnection
    Public conReg As SqlConnection
    Public conMember As SqlConnection
    Public Sub setConnection(ByVal strDBName As String, ByRef conval As Object)
        Dim mySqlConnectionString As String
        ' With no server name, the connection string has no Data Source, so the client's default
        ' server is used.
        If gServerName = "" Then
            mySqlConnectionString = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; Initial Catalog = " & strDBName
        Else
            mySqlConnectionString = "Persist Security Info=True; Password=" & Decrypt("Ž€…‹j|‰") & "; User ID=SA; Initial Catalog = " & strDBName & "; Data SOURCE = " & gServerName
        End If
        ' An open connection held by the variable is closed before the variable is pointed at a
        ' new one.
        If Not (conval Is Nothing) Then
            If conval.State = ConnectionState.Open Then
                conval.Close()
            End If
        End If
        conval = New SqlClient.SqlConnection(mySqlConnectionString)
        conval.Open()
    End Sub
    Public Function getLoginAccountsServerName(ByVal str As String) As String
        Dim strArr() As String
        strArr = Split(str, ",", , 0)
        If UBound(strArr) <> -1 Then
            getLoginAccountsServerName = strArr(0)
        Else
            getLoginAccountsServerName = ""
        End If
    End Function
    Public Function getLoginAccountsId(ByVal str As String) As String
        Dim strArr() As String
        strArr = Split(str, ",", , 0)
        If UBound(strArr) > 0 Then
            getLoginAccountsId = strArr(1)
        Else
            getLoginAccountsId = ""
        End If
    End Function

    Public Function getKeyType(ByVal str As String) As Integer
        Dim strArr() As String
        strArr = Split(str, ",", , 0)
        If UBound(strArr) > 1 Then
            ' The third field is converted to Integer on assignment, so "srv,42,3" gives 3 and a
            ' non-numeric field throws.
            getKeyType = strArr(2)
        Else
            getKeyType = 0
        End If
    End Function
End Module
