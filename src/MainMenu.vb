''' <summary>
''' The MDI parent window of the membership application. On load it colours the MDI client area, the
''' status strip and the menu. If a transaction date is set, it then prepares the data and photo
''' folders, fills the title bar and status strip, and shows either the member or the organization
''' report menu according to the TYPE_OF_MEMBERS parameter; if no date is set, it closes the member
''' connection and exits instead. Each time the window is activated it reloads the three Information
''' captions and the SMS menu visibility from registry values. Almost every menu and toolbar handler
''' makes one shared form instance an MDI child, shows it and brings it to the front; the
''' master-data handlers first set gMasterForm, and notify pushes a message to every other MDI child
''' that implements IObserver.
''' </summary>
Public Class MainMenu
    ''' <summary>
    ''' Base window title. initStatusStrip appends the company details to whatever Me.Text holds, so
    ''' initform must assign this constant before calling it.
    ''' </summary>
    Const cnstformCaption As String = "Membership Management"
    Dim clsOccGrid As New clsOccGrid
    'notify to all mdi child 
    Sub notify(ByVal wMsg As String, Optional ByVal wParam As String = "", Optional ByVal lParam As String = "", Optional ByVal sendby As String = "")
        Dim wObS As IObserver
        ' Walks the MDI children that are open at the moment of the call, in MdiChildren order. A
        ' child with the same Name as this form is skipped, and any child that does not implement
        ' IObserver is passed over silently. Every observer receives the same four strings, and
        ' the optional ones default to empty strings, so a receiver sees "" when a value was not
        ' supplied.
        For Each frm In Me.MdiChildren
            If frm.Name <> Me.Name Then
                If TypeOf frm Is IObserver Then
                    ' This implicit conversion relies on the TypeOf test just above, so it cannot
                    ' fail at this point.
                    wObS = frm
                    wObS.update(wMsg, wParam, lParam, sendby)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called only from OnLoad, and only when gTranDate is set. It depends on conMember and the
    ''' company globals being ready already, because getParams and initStatusStrip read them.
    ''' </summary>
    Private Sub initform()

        'Show the Title Icon

        mdlForm.showTitleIcon(Me)
        Me.Text = ""
        ' The caption is reset to the bare constant here because initStatusStrip appends to
        ' Me.Text. Calling initStatusStrip a second time without this reset would add the company
        ' suffix twice.
        Me.Text = cnstformCaption
        Dim targetPath As String
        ' The DATA folder lives under the executable's folder and is created on first run.
        ' gDataPath below gets a trailing backslash so that callers can append file names
        ' directly; for example, a StartupPath of C:\App gives C:\App\DATA\.
        targetPath = Application.StartupPath & "\DATA"
        If Not My.Computer.FileSystem.DirectoryExists(targetPath) Then
            My.Computer.FileSystem.CreateDirectory(targetPath)
        End If
        mdlStart.gDataPath = Application.StartupPath & "\DATA\"


        Dim targetPhoto As String
        ' My.Computer.FileSystem.CreateDirectory also creates any missing parent folders, so
        ' LinkedFiles is made together with Photo. gPhotoPath likewise ends with a backslash.
        targetPhoto = Application.StartupPath & "\DATA\LinkedFiles\Photo"
        If Not My.Computer.FileSystem.DirectoryExists(targetPhoto) Then
            My.Computer.FileSystem.CreateDirectory(targetPhoto)
        End If

        mdlStart.gPhotoPath = Application.StartupPath & "\DATA\LinkedFiles\Photo\"

        initStatusStrip()


        ' A value of "I" shows the member report menu and hides the organization report menu. Any
        ' other value, including an empty one, does the reverse, so exactly one of the two menus
        ' is visible. tblMember_Click and mnuMember_Click use the same test to choose the
        ' registration form.
        If getParams("TYPE_OF_MEMBERS", conMember, Nothing) = "I" Then
            MnuOrganizationReport.Visible = False
            mnuMemberReport.Visible = True
        Else
            mnuMemberReport.Visible = False
            MnuOrganizationReport.Visible = True
        End If
    End Sub

    Private Sub initStatusStrip()
        ' Appends " - " followed by the company name, address, place and phone, each separated by
        ' two spaces. If any of these globals is empty, its separators still appear.
        Me.Text = Me.Text & " - " & gCompanyName & "  " & gAddress1 & "  " & gPlace & "  " & gPhone
        ' CDate converts gTranDate and .Date drops any time part, so only the date is displayed. A
        ' value that cannot be read as a date raises InvalidCastException here.
        stripDate.Text = CDate(gTranDate).Date
        stripVersion.Text = ""
        stripUs.Text = "Sample Software Ltd. Sampletown. Phone : 555 0100 (30 lines), 555 0199 (8 lines)"
        With My.Application
            stripVersion.Text = "Version: " & .Info.Version.ToString()
        End With
    End Sub


    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Application.DoEvents()

        ' The MDI background is a separate MdiClient control inside Me.Controls, and the form's
        ' own BackColor does not reach it. The loop therefore finds that control by type and
        ' recolours it.
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is MdiClient Then
                With CType(ctrl, MdiClient)
                    .BackColor = Color.FromArgb(CInt(215), CInt(224), CInt(238))
                End With
            End If
        Next
        ' The status strip and the main menu get their own fixed RGB colours; the MDI area was
        ' given 215, 224, 238 in the loop above.
        staMain.BackColor = Color.FromArgb(CInt(113), CInt(130), CInt(148))
        mnuMain.BackColor = Color.FromArgb(CInt(229), CInt(240), CInt(250))


        ' gTranDate acts as the signal that startup completed. When it is Nothing, the window is
        ' not built: the member connection is closed if it is open, and the application is told to
        ' exit.
        If Not IsNothing(gTranDate) Then
            initform()
        Else
            If Not conMember Is Nothing Then
                If conMember.State = ConnectionState.Open Then
                    conMember.Close()
                End If
            End If
            Application.Exit()
        End If

    End Sub

    Private Sub MainMenu_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires every time this window regains focus. The captions and the SMS
            ' option therefore follow registry changes without a restart. An empty registry value
            ' falls back to the default caption, for example "Information 1".
            mnuInformation1.Text = getRegistry("INFORMATION1CAPTION")
            If mnuInformation1.Text = String.Empty Then
                mnuInformation1.Text = "Information 1"
            End If
            mnuInformation2.Text = getRegistry("INFORMATION2CAPTION")
            If mnuInformation2.Text = String.Empty Then
                mnuInformation2.Text = "Information 2"
            End If
            mnuInformation3.Text = getRegistry("INFORMATION3CAPTION")
            If mnuInformation3.Text = String.Empty Then
                mnuInformation3.Text = "Information 3"
            End If

            ' The SMS menu and the global gIsSMSOPTION are turned on only when the registry value
            ' equals this exact marker string. Any other value, including an empty one, hides the
            ' menu and clears the flag, which other forms can read.
            If getRegistry("SMS_OPTION_IN_MEMBERSHIP") = "‹‰Œ|" Then
                mnuSMS.Visible = True
                gIsSMSOPTION = True
            Else
                mnuSMS.Visible = False
                gIsSMSOPTION = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub MainMenu_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ' Disposes the shared member connection when the main window goes away, so no code may use
        ' conMember after this window is disposed.
        conMember.Dispose()
    End Sub

    Private Sub MainMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim i As Integer
        ' Asks a Yes/No question with No as the default button (vbDefaultButton2), so pressing
        ' Enter keeps the window open. Yes closes frmLogin and lets this close continue; No sets
        ' e.Cancel, which stops the close.
        i = MsgBox("Are you sure to exit?", MsgBoxStyle.Question + vbDefaultButton2 + vbYesNo)
        If i = MsgBoxResult.Yes Then
            frmLogin.Close()
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub mnuBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmBackup.MdiParent = Me
        frmBackup.Show()
        frmBackup.BringToFront()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        i = MsgBox("Are you sure to exit?", MsgBoxStyle.Question + vbDefaultButton2 + vbYesNo)
        If i = MsgBoxResult.Yes Then
            frmLogin.Close()
        End If

    End Sub
    Private Sub mnuSalutation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSalutation.Click
        ' The master-list handlers all follow this pattern. gMasterForm is set before the shared
        ' frmMasterView is shown and filled, so the chosen list is in place for whatever the view
        ' reads during Show and FillGrid. Every such handler passes the same FillGrid arguments
        ' and differs only in the enum value.
        gMasterForm = eMasterForm.mnuSalutation
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        ' FillGrid is called after Show on every click, so the grid is refilled even when the form
        ' was already open.
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub


    Private Sub mnuBloodGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBloodGroup.Click
        gMasterForm = eMasterForm.mnuBloodGroup
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub


    Private Sub mnuArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArea.Click
        gMasterForm = eMasterForm.mnuArea
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuDistrict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDistrict.Click
        gMasterForm = eMasterForm.mnuDistrict
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub


    Private Sub mnuReligion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReligion.Click
        gMasterForm = eMasterForm.mnuReligion
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuFeesMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesMaster.Click
        FrmFeesMaster.MdiParent = Me
        FrmFeesMaster.Show()
        FrmFeesMaster.BringToFront()
    End Sub
    Private Sub mnuAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAccounts.Click
        Try
            ' Starts Accounts.exe from the application's startup folder as a separate process. The
            ' server name, account id, product code, financial year, transaction date and
            ' logged-in user id are combined by strCSV into a single argument string. Any failure
            ' to start the process, such as a missing file, is passed to errorTrap with the tag
            ' "Item".
            Dim strAccountsExe As New System.Diagnostics.Process()
            strAccountsExe.EnableRaisingEvents = False
            strAccountsExe.StartInfo.FileName = Application.StartupPath() & "\Accounts.exe" ' Path & File name
            strAccountsExe.StartInfo.RedirectStandardOutput = False
            strAccountsExe.StartInfo.Arguments = strCSV(gServerName, gcnstAccountId, eLoginProduct.mnuAccounts, gcnstfinancialYearId, gTranDate, gLoginUserId)

            strAccountsExe.Start()
        Catch ex As Exception
            errorTrap(ex.Message.ToString, "Item")
        End Try

    End Sub
    Private Sub mnuFormSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFormSettings.Click
        frmFormSettings.MdiParent = Me
        frmFormSettings.Show()
        frmFormSettings.BringToFront()
    End Sub

    Private Sub mnuCaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCaste.Click
        ' The caste list sets gMasterForm just as the other master handlers do, but it opens
        ' frmMasterGrpSubgrp and fills it through FillgridAfterCheck instead of using
        ' frmMasterView.
        gMasterForm = eMasterForm.mnuCaste
        frmMasterGrpSubgrp.MdiParent = Me
        frmMasterGrpSubgrp.Show()
        frmMasterGrpSubgrp.FillgridAfterCheck("", "1=1", "1", -1)
        frmMasterGrpSubgrp.BringToFront()
    End Sub

    Private Sub mnuFeesCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesCategory.Click
        ' The fees category list reuses the shared frmMasterView, with only gMasterForm telling it
        ' which list is wanted.
        gMasterForm = eMasterForm.mnuFeesCategory
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuInstallmentMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInstallmentMaster.Click
        ' This form and the fee forms below need no gMasterForm value; each one is simply attached
        ' to this window, shown and raised.
        frmInsatllmentMaster.MdiParent = Me
        frmInsatllmentMaster.Show()
        frmInsatllmentMaster.BringToFront()
    End Sub

    Private Sub mnuFeesAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesAmount.Click
        frmFeesAmount.MdiParent = Me
        frmFeesAmount.Show()
        frmFeesAmount.BringToFront()
    End Sub
    Private Sub mnuMemberType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberType.Click
        gMasterForm = eMasterForm.mnuMemberType
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuDesignation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDesignation.Click
        gMasterForm = eMasterForm.mnuDesignation
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuResponsibility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResponsibility.Click
        gMasterForm = eMasterForm.mnuResponsibility
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuQualification_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQualification.Click
        gMasterForm = eMasterForm.mnuQualification
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuReleavingReason_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReleavingReason.Click
        gMasterForm = eMasterForm.mnuReleavingReason
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuInformation1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInformation1.Click
        ' The three Information lists share frmMasterView like the other masters. Their menu
        ' captions come from the registry in MainMenu_Activated, so the visible text may differ
        ' from the default names.
        gMasterForm = eMasterForm.mnuInformation1
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuInformation2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInformation2.Click
        gMasterForm = eMasterForm.mnuInformation2
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuInformation3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInformation3.Click
        gMasterForm = eMasterForm.mnuInformation3
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuFeesCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesCollection.Click
        frmFeesCollection.MdiParent = Me
        frmFeesCollection.Show()
        frmFeesCollection.BringToFront()
    End Sub

    Private Sub mnuFeesShedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesShedule.Click
        frmFeesShedule.MdiParent = Me
        frmFeesShedule.Show()
        frmFeesShedule.BringToFront()
    End Sub

    Private Sub mnuAddorLess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddorLess.Click
        frmMemberFeesAddorLess.MdiParent = Me
        frmMemberFeesAddorLess.Show()
        frmMemberFeesAddorLess.BringToFront()
    End Sub

    Private Sub mnuMemberFeesShedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberFeesShedule.Click
        frmMemberFeesShedule.MdiParent = Me
        frmMemberFeesShedule.Show()
        frmMemberFeesShedule.BringToFront()
    End Sub

    Private Sub mnuOccupation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOccupation.Click
        gMasterForm = eMasterForm.mnuOccupation
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuChangeFeesCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChangeFeesCategory.Click
        frmChangeFeeCategory.MdiParent = Me
        frmChangeFeeCategory.Show()
        frmChangeFeeCategory.BringToFront()

    End Sub

    ''' <summary>
    ''' This is the handler attached to the Backup menu item; it opens the shared frmBackup as an
    ''' MDI child.
    ''' </summary>
    Private Sub mnuBackup_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackup.Click
        frmBackup.MdiParent = Me
        frmBackup.Show()
        frmBackup.BringToFront()
    End Sub

    Private Sub mnuMiscellaneousFees_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMiscellaneousFees.Click
        frmMiscFeesCollection.MdiParent = Me
        frmMiscFeesCollection.Show()
        frmMiscFeesCollection.BringToFront()
    End Sub

    Private Sub mnuMemberReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberReport.Click
        frmMemberShipReport.MdiParent = Me
        frmMemberShipReport.Show()
        frmMemberShipReport.BringToFront()
    End Sub

    Private Sub mnuFeesSheduleReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesSheduleReport.Click
        rptFeesSheduleReport.MdiParent = Me
        rptFeesSheduleReport.Show()
        rptFeesSheduleReport.BringToFront()
    End Sub

    Private Sub mnuMemberFeesSheduleReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberFeesSheduleReport.Click
        rptAdditionalMemberFees.MdiParent = Me
        rptAdditionalMemberFees.Show()
        rptAdditionalMemberFees.BringToFront()
    End Sub

    Private Sub tblMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblMember.Click
        ' The member type parameter is read again on every click, so a change to it takes effect
        ' without a restart. "I" opens frmMemberRegistration; any other value opens
        ' frmOrganization.
        If getParams("TYPE_OF_MEMBERS", conMember, Nothing) = "I" Then
            frmMemberRegistration.MdiParent = Me
            frmMemberRegistration.Show()

            frmMemberRegistration.BringToFront()
        Else
            frmOrganization.MdiParent = Me
            frmOrganization.Show()

            frmOrganization.BringToFront()
        End If
    End Sub

    Private Sub mnuExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Dim i As Integer
        ' The Exit menu asks the same question as MainMenu_FormClosing. Answering No here just
        ' leaves the window open, since no close is pending.
        i = MsgBox("Are you sure to exit?", MsgBoxStyle.Question + vbDefaultButton2 + vbYesNo)
        If i = MsgBoxResult.Yes Then
            frmLogin.Close()
        End If
    End Sub

    Private Sub mnuMemberFeesAddLessReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberFeesAddLessReport.Click
        rptFessAddorLess.MdiParent = Me
        rptFessAddorLess.Show()
        rptFessAddorLess.BringToFront()
    End Sub

    Private Sub tblSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblSchedule.Click
        ' The toolbar buttons open the same shared form instances as their menu counterparts; here
        ' frmFeesShedule is shared with mnuFeesShedule_Click. A second click therefore raises the
        ' open form instead of creating another one.
        frmFeesShedule.MdiParent = Me
        frmFeesShedule.Show()
        frmFeesShedule.BringToFront()
    End Sub

    Private Sub tblFeesCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblFeesCollection.Click
        frmFeesCollection.MdiParent = Me
        frmFeesCollection.Show()
        frmFeesCollection.BringToFront()
    End Sub

    Private Sub tblMiscellaneous_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tblMiscellaneous.Click
        frmMiscFeesCollection.MdiParent = Me
        frmMiscFeesCollection.Show()
        frmMiscFeesCollection.BringToFront()
    End Sub

    Private Sub mnuFeesCategoryReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesCategoryReport.Click
        rptFeeCategoryReport.MdiParent = Me
        rptFeeCategoryReport.Show()
        rptFeeCategoryReport.BringToFront()
    End Sub

    Private Sub mnuCollectionStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollectionStatement.Click
        rptCollectionReport.MdiParent = Me
        rptCollectionReport.Show()
        rptCollectionReport.BringToFront()
    End Sub

    Private Sub mnuMemberDueList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberDueList.Click
        frmMemberDueList.MdiParent = Me
        frmMemberDueList.Show()
        frmMemberDueList.BringToFront()
    End Sub

    Private Sub mnuDueListSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDueListSummary.Click
        rptDueListSummary.MdiParent = Me
        rptDueListSummary.Show()
        rptDueListSummary.BringToFront()
    End Sub

    Private Sub mnuFeeWiseCollectionStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeeWiseCollectionStatement.Click
        frmFeesWiseCollectionStatement.MdiParent = Me
        frmFeesWiseCollectionStatement.Show()
        frmFeesWiseCollectionStatement.BringToFront()
    End Sub

    Private Sub mnuPatch_Click(sender As Object, e As EventArgs) Handles mnuPatch.Click
        frmPatch.MdiParent = Me
        frmPatch.Show()
        frmPatch.BringToFront()
    End Sub

    Private Sub mnuDueListDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDueListDetail.Click
        frmDueListDetails.MdiParent = Me
        frmDueListDetails.Show()
        frmDueListDetails.BringToFront()
    End Sub

    Private Sub mnuMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMember.Click
        ' Applies the same member-type choice as tblMember_Click, so the menu item and the toolbar
        ' button always open the same registration form.
        If getParams("TYPE_OF_MEMBERS", conMember, Nothing) = "I" Then
            frmMemberRegistration.MdiParent = Me
            frmMemberRegistration.Show()

            frmMemberRegistration.BringToFront()
        Else
            frmOrganization.MdiParent = Me
            frmOrganization.Show()

            frmOrganization.BringToFront()
        End If
    End Sub

    Private Sub mnuMemberCertificates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberCertificates.Click
        frmMemberCertificate.MdiParent = Me
        frmMemberCertificate.Show()
        frmMemberCertificate.BringToFront()
    End Sub

    Private Sub mnuSMSPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSMSPassword.Click
        ' The SMS forms are reached through mnuSMS, whose visibility MainMenu_Activated sets from
        ' the registry marker.
        FrmChangePswd.MdiParent = Me
        FrmChangePswd.Show()
        FrmChangePswd.BringToFront()
    End Sub

    Private Sub mnuSMSPackUserDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSMSPackUserDetails.Click
        frmSMSPackUserDetails.MdiParent = Me
        frmSMSPackUserDetails.Show()
        frmSMSPackUserDetails.BringToFront()
    End Sub

    Private Sub mnuSMSFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSMSFormat.Click
        FrmCustomFormat.MdiParent = Me
        FrmCustomFormat.Show()
        FrmCustomFormat.BringToFront()
    End Sub

    Private Sub mnuCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCertificate.Click
        ' Certificate masters use the enum value certificate in the shared master view.
        ' Certificate printing is handled separately, by frmcertificatePrint in
        ' mnuMembershipCertificate_Click.
        gMasterForm = eMasterForm.certificate
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuEasySMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEasySMS.Click
        frmEasySMS.MdiParent = Me
        frmEasySMS.Show()
        frmEasySMS.BringToFront()
    End Sub

    Private Sub mnuMembershipCertificate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMembershipCertificate.Click
        frmcertificatePrint.MdiParent = Me
        frmcertificatePrint.Show()
        frmcertificatePrint.BringToFront()

    End Sub

    Private Sub mnuRelationship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelationship.Click
        ' The relationship list is another frmMasterView list, selected by
        ' eMasterForm.Relationship.
        gMasterForm = eMasterForm.Relationship
        frmMasterView.MdiParent = Me
        frmMasterView.Show()
        frmMasterView.FillGrid("", "1=1", "1", -1)
        frmMasterView.BringToFront()
    End Sub

    Private Sub mnuSetOpeningAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetOpeningAmount.Click
        ' Opening amounts, refunds and ledgers each have their own shared form instance, opened
        ' with the same show-and-raise steps.
        frmSetOpeningAmount.MdiParent = Me
        frmSetOpeningAmount.Show()
        frmSetOpeningAmount.BringToFront()
    End Sub

    Private Sub mnuFeesRefund_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesRefund.Click
        frmFeesRefund.MdiParent = Me
        frmFeesRefund.Show()
        frmFeesRefund.BringToFront()
    End Sub

    Private Sub mnuFeesRefundReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeesRefundReport.Click
        rptFeesRefundReport.MdiParent = Me
        rptFeesRefundReport.Show()
        rptFeesRefundReport.BringToFront()
    End Sub

    Private Sub mnuMemberLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberLedger.Click
        rptMemberLedger.MdiParent = Me
        rptMemberLedger.Show()
        rptMemberLedger.BringToFront()
    End Sub

    Private Sub MnuOrganizationReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuOrganizationReport.Click
        ' This menu item is visible only when TYPE_OF_MEMBERS is not "I", as set in initform;
        ' mnuMemberReport covers the "I" case.
        frmOrganizationReport.MdiParent = Me
        frmOrganizationReport.Show()
        frmOrganizationReport.BringToFront()
    End Sub

    Private Sub mnuMemberwiseDCB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMemberwiseDCB.Click
        frmMemberwise_DCB.MdiParent = Me
        frmMemberwise_DCB.Show()
        frmMemberwise_DCB.BringToFront()
    End Sub

    Private Sub mnuAddressList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddressList.Click
        frmAddressList.MdiParent = Me
        frmAddressList.Show()
        frmAddressList.BringToFront()
    End Sub

    Private Sub mnuBirthdayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBirthdayReport.Click
        ' Like the other report entries, this handler sets no global state; it only attaches,
        ' shows and raises its shared form.
        frmBirthdayReport.MdiParent = Me
        frmBirthdayReport.Show()
        frmBirthdayReport.BringToFront()
    End Sub

End Class
