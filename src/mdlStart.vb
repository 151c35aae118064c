''' <summary>
''' The start: Sub Main sets the working culture and shows frmLogin, which opens the connections,
''' sets the globals below and shows MainMenu. Closing frmLogin ends the program.
''' </summary>
Module mdlStart

    Public Enum eMasterForm
        mnuArea = 1
        mnuDistrict = 2
        mnuSalutation = 3
        mnuBloodGroup = 4
        mnuReligion = 5
        mnuCaste = 6
        mnuFeesCategory = 7
        mnuMemberType = 8
        mnuDesignation = 9
        mnuResponsibility = 10
        mnuQualification = 11
        mnuReleavingReason = 12
        mnuInformation1 = 13
        mnuInformation2 = 14
        mnuInformation3 = 15
        mnuOccupation = 16
        certificate = 17
        Relationship = 18
    End Enum

    Public Enum eLoginProduct
        mnuAccounts = 1
    End Enum

    Public gServerName As String = ""
    Public gcnstAccountId As String = ""
    Public gcnstfinancialYearId As Long
    Public gTranDate As Object
    Public gLoginUserId As Integer
    Public gIsProgrammer As Boolean
    Public gIsSMSOPTION As Boolean
    Public gCompanyName As String = ""
    Public gAddress1 As String = ""
    Public gPlace As String = ""
    Public gPhone As String = ""
    Public gDataPath As String = ""
    Public gPhotoPath As String = ""
    Public gMachineName As String = Environment.MachineName
    Public gShowInfo4, gShowInfo5, gShowInfo6 As Boolean
    Public gInfo1Caption, gInfo2Caption, gInfo3Caption, gInfo4Caption, gInfo5Caption, gInfo6Caption As String
    Public gInfo7Caption, gInfo8Caption, gInfo9Caption As String
    Public gMasterForm As Integer
    Public gMasterFieldId As Long = -1
    Public gMasterFieldName As String = ""
    Public gSelectReturnId As Long = -1
    Public gSelCustomFormatID As Long = -1
    Public gSelMessageReturnId As Long = -1

    ''' <summary>
    ''' The program's dates are shown and parsed as dd/MMM/yyyy, whatever the machine's setting.
    ''' </summary>
    Public Sub setCulture()
        Dim culture As New Globalization.CultureInfo("en-GB")
        culture.DateTimeFormat.ShortDatePattern = "dd/MMM/yyyy"
        Threading.Thread.CurrentThread.CurrentCulture = culture
    End Sub

    Public Sub Main()
        setCulture()
        Application.EnableVisualStyles()
        Application.Run(frmLogin)
    End Sub

End Module

Module mdlArrayMisc
    Public gTransfer As Boolean
End Module
