''' <summary>
''' Checks that every menu item and toolbar button a user can reach opens a screen without an error,
''' and that the SMS menu stays hidden until its gate is opened. reachable walks a strip down to its
''' visible leaves, and openEach clicks each leaf in turn. After each click openEach pumps messages,
''' records the item if errors arose or no MDI child became active, then closes every child and
''' clears Ui.Errors so that each click is judged on its own. Both tests call Session.Start first
''' and run their bodies on the UI thread through Ui.Run or WithSmsGate.
''' </summary>
Public Class MenuTests

    ''' <summary>The menu items and toolbar buttons a user can reach, leaves only, as shown now.</summary>
    Private Shared Function reachable(ByVal items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        Dim found As New List(Of ToolStripItem)
        For Each item As ToolStripItem In items
            ' Hidden items are skipped together with everything under them, so a gated menu adds
            ' nothing to the list.
            If Not item.Available OrElse TypeOf item Is ToolStripSeparator Then Continue For
            Dim menu = TryCast(item, ToolStripMenuItem)
            ' A menu item that has children is recursed into rather than clicked, so only leaves
            ' are ever opened.
            If menu IsNot Nothing AndAlso menu.DropDownItems.Count > 0 Then found.AddRange(reachable(menu.DropDownItems)) Else found.Add(item)
        Next
        Return found
    End Function

    ''' <summary>Clicks each item and gives back what went wrong: an error box or no screen.</summary>
    Private Shared Function openEach(ByVal items As IEnumerable(Of ToolStripItem)) As List(Of String)
        Dim failures As New List(Of String)
        For Each item In items
            item.PerformClick()
            Ui.Pump()
            ' A failure records the item's name followed by the errors joined with |, so the
            ' assertion message names every item that failed.
            If Ui.Errors.Count > 0 OrElse Forms.MainMenu.ActiveMdiChild Is Nothing Then failures.Add(item.Name & ": " & String.Join("|", Ui.Errors))
            For Each child In Forms.MainMenu.MdiChildren
                child.Close()
            Next
            Ui.Errors.Clear()
        Next
        Return failures
    End Function

    <Fact>
    Public Sub EveryMenuItemOpensItsScreen()
        Session.Start()
        Ui.Run(Sub()
                   Dim menu = Forms.MainMenu
                   ' Except uses the items' default equality, so the three named items are dropped
                   ' whether they come from the menu or the toolbar.
                   Dim items = reachable(menu.mnuMain.Items).Concat(reachable(menu.tlbMain.Items)).Except({menu.mnuExit, menu.mnuAccounts, menu.mnuPatch}).ToList()
                   Assert.False(menu.mnuSMS.Available)
                   ' Without this floor, an empty or near-empty list would pass the zero-failures
                   ' check without testing anything.
                   Assert.True(items.Count > 50)
                   Dim failures = openEach(items)
                   Assert.True(failures.Count = 0, String.Join(vbLf, failures))
               End Sub)
    End Sub

    <Fact>
    Public Sub SmsMenuOpensBehindItsGate()
        Session.Start()
        Session.WithSmsGate(Sub()
                                Dim menu = Forms.MainMenu
                                Assert.True(menu.mnuSMS.Available)
                                Dim failures = openEach(reachable(menu.mnuSMS.DropDownItems))
                   Assert.True(failures.Count = 0, String.Join(vbLf, failures))
                            End Sub)
    End Sub

End Class
