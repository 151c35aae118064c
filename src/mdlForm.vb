''' <summary>
''' Form helpers that build mode captions, centre forms on the primary screen or over MainMenu, and
''' set the title icon. changeMode writes a [New] or [Edit] caption through showCaption and returns
''' the edit flag for the caller to keep.
''' </summary>
Module mdlForm

    ''' <summary>
    ''' Mode "A" appends [New], "E" appends [Edit], and any other mode returns the caption
    ''' unchanged.
    ''' </summary>
    Function showCaption(ByVal aCaption As String, ByVal sMode As String) As String
        Select Case sMode
            Case "A"
                aCaption = aCaption & " [New]"
            Case "E"
                aCaption = aCaption & " [Edit]"
            Case Else
                aCaption = aCaption
        End Select
        showCaption = aCaption
    End Function

    Function changeMode(ByVal frmOb As Form, ByVal caption As String, Optional ByVal toEdit As Boolean = False) As Boolean
        If toEdit Then
            frmOb.Text = showCaption(caption, "E")
        Else
            frmOb.Text = showCaption(caption, "A")
        End If
        changeMode = toEdit
    End Function

    Sub posToScreen(ByVal frm As Form)
        frm.Top = CInt(Screen.PrimaryScreen.Bounds.Height / 2 - frm.Height / 2)
        frm.Left = CInt(Screen.PrimaryScreen.Bounds.Width / 2 - frm.Width / 2)
    End Sub

    ''' <summary>
    ''' Centres frm within MainMenu's size, taking 90 off its height before halving; only MainMenu's
    ''' dimensions are used, not its position.
    ''' </summary>
    Sub Pos(ByVal frm As Form)
        frm.Left = CInt(My.Forms.MainMenu.Width / 2 - frm.Width / 2)
        frm.Top = CInt((My.Forms.MainMenu.Height - 90) / 2 - frm.Height / 2)
    End Sub

    Sub showTitleIcon(ByVal frm As Form)
        frm.Icon = My.Resources.MyContacts.GJ
    End Sub

End Module
