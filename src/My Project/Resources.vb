' The program's own resources. The first commit holds none of its images: each is a blank
' placeholder of the kind its users expect.
Namespace My.Resources

    <HideModuleName()>
    Friend Module MyContacts
        ''' <summary>The title icon every form shows (blank).</summary>
        Friend ReadOnly Property GJ As Icon
            Get
                Return New Icon(GetType(MyContacts).Assembly.GetManifestResourceStream("MembershipManagement.GJ.ico"))
            End Get
        End Property
    End Module

    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property sde As Image
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property mail As Image
            Get
                Return New Bitmap(16, 16)
            End Get
        End Property
    End Module

End Namespace
