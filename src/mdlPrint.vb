' Formats fixed-width text for DOS-style printing and sends a text file to a printer through a
' generated batch file. The pad functions truncate or pad text to a width. la, ra, ca and their
' Val-based variants add trailing spaces to build report columns, and the skip and heading helpers
' write printer control codes into an open StreamWriter. PrintFile takes the printer target from
' the DosPrintSettings row for this machine.
Imports System.IO
Module mdlPrint
    Public Function PadCC(ByVal MCHAR As String, ByVal mlen As Integer, Optional ByVal mchar1 As String = " ")
        Dim mlen1 As Integer
        ' Half the spare width goes on each side, rounded down: "ABC" in 10 gives 3 spaces on each
        ' side and a 9-character result. Text longer than mlen gets no padding and is cut by Left.
        mlen1 = Int((mlen - Trim(Len(MCHAR))) / 2)
        If mlen1 < 0 Then mlen1 = 0
        If mchar1 = " " Then
            PadCC = Space(mlen1) & MCHAR & Space(mlen1)
        Else
            ' StrDup repeats only the first character of mchar1.
            PadCC = StrDup(mlen1, mchar1) & MCHAR & StrDup(mlen1, mchar1)
        End If
        PadCC = Left(PadCC, mlen)
    End Function
    Public Function PADLL(ByVal MCHAR As String, ByVal mlen As Integer, Optional ByVal mchar1 As String = " ")
        MCHAR = Left(MCHAR, mlen)
        If mchar1 = " " Then
            ' The text is cut to mlen first, so the padding length is never negative: "ABC" in 6
            ' gives "   ABC".
            PADLL = Space(mlen - Len(MCHAR)) + MCHAR
        Else
            PADLL = StrDup(mlen - Len(MCHAR), mchar1) & (MCHAR)
        End If
    End Function
    Public Function PADRR(ByVal MCHAR As String, ByVal mlen As Integer, Optional ByVal mchar1 As String = " ")
        MCHAR = Left(MCHAR, mlen)
        If mchar1 = " " Then
            PADRR = MCHAR + Space(mlen - Len(MCHAR))
        Else
            PADRR = MCHAR + StrDup(mlen - Len(MCHAR), mchar1)
        End If
    End Function
    Public Sub PrintFile(ByVal mFile As String)
        Dim wr As StreamWriter
        mFile = prnDir & mFile
        ' The same batch file in prnDir is rewritten on every call and run hidden, and Shell does
        ' not wait for it to finish.
        wr = File.CreateText(prnDir & "TEST.BAT")
        Try
            wr.Write(getDosPrintCode(mFile))
            wr.WriteLine()
            wr.Write("EXIT")
        Finally
            wr.Close()
        End Try
        Shell(prnDir & "TEST.BAT", AppWinStyle.Hide)
    End Sub
    Private Function getDosPrintCode(ByVal strFileName As String) As String
        Dim DTab As DataTable
        DTab = getDataTable("SELECT PrinterConnectedComputerName,PrinterShareName  FROM DosPrintSettings WHERE ComputerName = " & strSQL(gMachineName), conMember)
        ' With no settings row for this machine, the file goes to the local PRN device; otherwise
        ' it goes to the UNC share \\computer\share.
        If DTab.Rows.Count = 0 Then
            getDosPrintCode = "Type """ & strFileName & """ >  PRN"
        Else
            getDosPrintCode = "Type """ & strFileName & """ > \\" & DTab.Rows(0)("PrinterConnectedComputerName") & "\" & DTab.Rows(0)("PrinterShareName")
        End If
        DTab.Dispose()

    End Function
    Public Function la(ByVal text As String, ByVal fieldWidth As Long, Optional ByVal TrailerSpace As Long = 1) As String
        la = PADRR(text, fieldWidth, " ") & Space(TrailerSpace)
    End Function
    Public Function ra(ByVal text As Object, ByVal fieldWidth As Long, Optional ByVal TrailerSpace As Long = 1) As String
        ra = PADLL(text, fieldWidth, " ") & Space(TrailerSpace)
    End Function
    Public Function ca(ByVal text As Object, ByVal fieldWidth As Long, Optional ByVal TrailerSpace As Long = 1) As String
        ca = PadCC(text, fieldWidth, " ") & Space(TrailerSpace)
    End Function
    Public Function lav(ByVal text As Object, ByVal fieldWidth As Long, Optional ByVal TrailerSpace As Long = 1) As String
        ' Val turns the text into a number first, so non-numeric text prints as 0 and "12.50"
        ' prints as 12.5.
        lav = PADRR(Val(text), fieldWidth, " ") & Space(TrailerSpace)
    End Function
    Public Function rav(ByVal text As Object, ByVal fieldWidth As Long, Optional ByVal TrailerSpace As Long = 1) As String
        rav = PADLL(Val(text), fieldWidth, " ") & Space(TrailerSpace)
    End Function
    Public Function cav(ByVal text As Object, ByVal fieldWidth As Long, Optional ByVal TrailerSpace As Long = 1) As String
        cav = PadCC(Val(text), fieldWidth, " ") & Space(TrailerSpace)
    End Function
    Public Function DosCenterBoldHeading(ByVal text, ByVal width) As String
        ' ESC E and ESC F turn emphasized printing on and off on ESC/P printers.
        DosCenterBoldHeading = Chr(&H1B) + "E" + PadCC(text, width, " ") + Chr(&H1B) + "F"
    End Function
    Public Sub ReverseSkip(ByVal NoOfSkipInches As Integer, ByVal wr As System.IO.StreamWriter)
        Dim count As Long
        For count = 1 To NoOfSkipInches
            wr.Write(Chr(&H1B) & "j" & Chr(&HD8))
        Next
    End Sub
    Public Sub ForwardSkip(ByVal NoofSkipLines As Integer, ByVal wr As System.IO.StreamWriter)
        Dim count As Long
        For count = 1 To NoofSkipLines
            wr.Write(Chr(&HD) & Chr(&HA))
        Next
    End Sub
End Module
