Imports System.Globalization

Module mdlGeneral

    Public Const vbKeyDelete As Integer = 46
    ''' <summary>The folder, ending in "\", where print and export files are written.</summary>
    Public prnDir As String = Application.StartupPath & "\"

    ''' <summary>
    ''' A value as a SQL literal: text quoted with ' doubled, a date as 'dd/MMM/yyyy HH:mm:ss', a
    ''' time of day (TimeValue) as its time text.
    ''' </summary>
    Function strSQL(ByVal value As Object) As String
        If TypeOf value Is Date Then
            Dim d As Date = value
            If d.Date = Date.MinValue Then
                Return "'" & d.ToString("hh:mm:ss tt", CultureInfo.InvariantCulture) & "'"
            End If
            Return "'" & d.ToString("dd/MMM/yyyy HH:mm:ss", CultureInfo.InvariantCulture) & "'"
        End If
        Return "'" & strSQL1(CStr(value)) & "'"
    End Function

    ''' <summary>Text with ' doubled, without the outer quotes.</summary>
    Function strSQL1(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Function sqlDate(ByVal d As Date, Optional ByVal quoted As Boolean = True) As String
        Dim s As String = d.ToString("dd/MMM/yyyy", CultureInfo.InvariantCulture)
        If quoted Then s = "'" & s & "'"
        Return s
    End Function

    ''' <summary>The values' texts joined by commas, unquoted.</summary>
    Function strCSV(ByVal ParamArray values() As Object) As String
        Return String.Join(",", values.Select(Function(v) CStr(v)))
    End Function

    Sub uEnableControls(ByVal enable As Boolean, ByVal ParamArray controls() As Control)
        For Each c As Control In controls
            c.Enabled = enable
        Next
    End Sub

    ''' <summary>
    ''' Enter moves to the next control, except in multiline boxes, where it stays in the box.
    ''' </summary>
    Sub nextControlOnKeyDown(ByVal e As KeyEventArgs, ByVal frmObj As Object)
        If e.KeyCode = Keys.Enter Then
            Dim active As Control = frmObj.ActiveControl
            If TypeOf active Is TextBoxBase AndAlso CType(active, TextBoxBase).Multiline Then Exit Sub
            frmObj.SelectNextControl(active, True, True, True, True)
        End If
    End Sub

    Function checkValidEmail(ByVal email As String) As Boolean
        Return Text.RegularExpressions.Regex.IsMatch(Trim(email), "^[A-Za-z0-9._%+-]+@[A-Za-z0-9.-]+\.[A-Za-z]{2,}$")
    End Function

    ''' <summary>"" when the address is valid, else the reason.</summary>
    Function isEmailValid(ByVal email As String) As String
        If checkValidEmail(email) Then Return ""
        Return "Invalid Email Id"
    End Function

    ''' <summary>Mobile numbers separated by commas, each of 10 digits, with or without its country code.</summary>
    Function checkMobileValid(ByVal mobiles As String) As Boolean
        Return checkMobiles(mobiles, 10, 15)
    End Function

    ''' <summary>Mobile numbers with their country code, separated by commas.</summary>
    Function checkMobileCodeValid(ByVal mobiles As String) As Boolean
        Return checkMobiles(mobiles, 11, 15)
    End Function

    Private Function checkMobiles(ByVal mobiles As String, ByVal minLength As Integer, ByVal maxLength As Integer) As Boolean
        Dim numbers As List(Of String) = Split(Trim(mobiles), ",").Select(Function(m) Trim(m)).ToList()
        If numbers.Count > 1 AndAlso numbers(numbers.Count - 1) = "" Then numbers.RemoveAt(numbers.Count - 1)
        Return numbers.All(Function(m) m.Length >= minLength AndAlso m.Length <= maxLength AndAlso m.All(AddressOf Char.IsDigit))
    End Function

    ''' <summary>An amount in words, e.g. "Rupees One Thousand Two Hundred and Paise Fifty Only".</summary>
    Function currencyWords(ByVal amount As Object) As String
        Dim value As Decimal = Math.Round(CDec(amount), 2)
        Dim words As String = "Rupees " & numberWords(Math.Truncate(value))
        Dim paise As Integer = CInt((value - Math.Truncate(value)) * 100)
        If paise > 0 Then words &= " and Paise " & numberWords(paise)
        Return words & " Only"
    End Function

    Private Function numberWords(ByVal n As Decimal) As String
        Dim ones() As String = {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
        Dim tens() As String = {"", "", "Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
        If n < 20 Then Return ones(CInt(n))
        If n < 100 Then Return tens(CInt(Math.Truncate(n / 10))) & If(n Mod 10 > 0, " " & ones(CInt(n Mod 10)), "")
        For Each unit In {New With {.Size = 10000000D, .Name = "Crore"}, New With {.Size = 100000D, .Name = "Lakh"}, New With {.Size = 1000D, .Name = "Thousand"}, New With {.Size = 100D, .Name = "Hundred"}}
            If n >= unit.Size Then
                Dim rest As Decimal = n Mod unit.Size
                Return numberWords(Math.Truncate(n / unit.Size)) & " " & unit.Name & If(rest > 0, " " & numberWords(rest), "")
            End If
        Next
        Return ""
    End Function

    ''' <summary>Stored SMS passwords are kept as typed.</summary>
    Function specialchar(ByVal value As String) As String
        Return value
    End Function

    ''' <summary>The hidden strings are not decoded here: both return their argument unchanged.</summary>
    Function Encrypt(ByVal value As String) As String
        Return value
    End Function

    Function Decrypt(ByVal value As String) As String
        Return value
    End Function

End Module
