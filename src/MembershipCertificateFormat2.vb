Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Typed report for the membership certificate (format 2), shown by frmcertificatePrint through
''' showViewer from CrystalDesigners\MembershipCertificateFormat2.rpt.
''' </summary>
Public Class MembershipCertificateFormat2
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "MembershipCertificateFormat2.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set
            'Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "MembershipManagement.MembershipCertificateFormat2.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
End Class
