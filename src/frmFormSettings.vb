''' <summary>
''' Loads member-module settings from the registry and from parameters read through conMember into
''' the controls, lets the user edit them, and writes them back on Save. Saving also refreshes the
''' global caption and visibility flags, so the rest of the program sees the change at once. Load
''' runs init, initForm and initSettings, then enabledControls, which depends on the checkbox values
''' initSettings has just set. The Email tab has its own flow: Send Validation Code mails a
''' six-character code and keeps it as the E_MAIL form option. Save on that tab compares the typed
''' code against it instead of saving settings.
''' </summary>
Public Class frmFormSettings
    ''' <summary>
    ''' Used only for its internet connection check before an email code is sent or checked.
    ''' </summary>
    Private clsSMSPack As New clsSMSPack
    ''' <summary>
    ''' Keys the E_MAIL form option, so the code stored by the send button is the one verifySendCode
    ''' reads back.
    ''' </summary>
    Private cnstFormName As String = "frmFormSettings"

    'User define
#Region "User Defined"
    Private Sub init()
        initForm()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
        initSettings()

        ' Must run after initSettings, because it reads chkIncludeSenderCode, which initSettings
        ' fills from the stored parameter.
        enabledControls()
    End Sub


    Private Sub initSettings()
        TabSettings.SelectedTab = MemberTab

        ' Non-programmers lose the Programmer tab entirely; enabledControls separately hides the
        ' last-year transfer checkboxes for them.
        If gIsProgrammer = False Then
            TabSettings.TabPages.Remove(ProgrammerTab)
        End If


        txtInfo1.Text = getRegistry("INFORMATION1CAPTION")
        txtInfo2.Text = getRegistry("INFORMATION2CAPTION")
        txtInfo3.Text = getRegistry("INFORMATION3CAPTION")
        txtInfo4.Text = getRegistry("INFORMATION4CAPTION")
        txtInfo5.Text = getRegistry("INFORMATION5CAPTION")
        txtInfo6.Text = getRegistry("INFORMATION6CAPTION")
        txtInfo7.Text = getRegistry("INFORMATION7CAPTION")
        txtInfo8.Text = getRegistry("INFORMATION8CAPTION")
        txtInfo9.Text = getRegistry("INFORMATION9CAPTION")

        ' Only the exact registry text "TRUE" checks these boxes; a missing or blank value leaves
        ' them unchecked.
        If getRegistry("SHOW_INFO4_IN_SELECTWINDOW") = "TRUE" Then
            chkInfo4.Checked = True
        Else
            chkInfo4.Checked = False
        End If
        If getRegistry("SHOW_INFO5_IN_SELECTWINDOW") = "TRUE" Then
            chkInfo5.Checked = True
        Else
            chkInfo5.Checked = False
        End If
        If getRegistry("SHOW_INFO6_IN_SELECTWINDOW") = "TRUE" Then
            chkInfo6.Checked = True
        Else
            chkInfo6.Checked = False
        End If

        txtCountryCode.Text = getRegistry("COUNTRY_CODE")

        If CInt(getParams("INCLUDE_SENDER_CODE", conMember, Nothing)) = 1 Then
            chkIncludeSenderCode.Checked = True
        Else
            chkIncludeSenderCode.Checked = False
        End If

        txtSenderCode.Text = getParams("SENDER_CODE", conMember, Nothing)

        ' Any stored value other than "Bottom", including an empty one, selects index 0.
        ' SaveSettings writes back the combo's display text, so the item at index 1 must read
        ' "Bottom" for the choice to survive a save.
        If getParams("SENDER_POSITION", conMember, Nothing) = "Bottom" Then
            cmbSenderPosition.SelectedIndex = 1
        Else
            cmbSenderPosition.SelectedIndex = 0
        End If

        ' These two checks are inverted: only an explicit "FALSE" clears the box, so a parameter
        ' that was never set shows as checked.
        If getParams("LASTYEAR_DUE_TRANSFER", conMember, Nothing) = "FALSE" Then
            chkFeesDues.Checked = False
        Else
            chkFeesDues.Checked = True
        End If
        If getParams("LASTYEAR_FEESHEDULE_TRANSFER", conMember, Nothing) = "FALSE" Then
            chkFeesShedule.Checked = False
        Else
            chkFeesShedule.Checked = True
        End If

        ' Individuals may pick any salutation except id 5, and organisations any except ids 1 to
        ' 3. The saved default is then selected by value.
        ucboFillBySort("SalutationId", "Salutation", "SalutationMaster WHERE SalutationId NOT IN (5) ", ddlSalutIndividual, conMember, True, False, "1", "")
        ' Val turns a blank or non-numeric parameter into 0, so no list item is matched unless one
        ' has id 0.
        ddlSalutIndividual.SelectedValue = CInt(Val(getParams("IND_DEFAULT_SALUTID", conMember, Nothing)))

        ucboFillBySort("SalutationId", "Salutation", "SalutationMaster WHERE SalutationId NOT IN (1,2,3)", ddlSalutOrganization, conMember, True, False, "1", "")
        ddlSalutOrganization.SelectedValue = CInt(Val(getParams("ORG_DEFAULT_SALUTID", conMember, Nothing)))

        ' Any value other than "I" is treated as organisations, and the dropdown for the other
        ' member type is disabled.
        If getParams("TYPE_OF_MEMBERS", conMember, Nothing) = "I" Then
            OptIndividuals.Checked = True
            uEnableControls(False, ddlSalutOrganization, lblOrganisation)
        Else
            OptOrganizations.Checked = True
            uEnableControls(False, ddlSalutIndividual, lblIndividual)
        End If


        ' Both email buttons stay hidden until the Email tab is chosen. Send and Save are
        ' re-enabled here so that the branches below start from a known state.
        btnSendValidationCode.Visible = False
        btnAnotherAccount.Visible = False
        uEnableControls(True, btnSendValidationCode, btnSave)
        txtEmailId.Text = getParams("USER_EMAIL_ID", conMember, Nothing)
        txtValidationCode.Text = getParams("EMAIL_VALIDATION_CODE", conMember, Nothing)
        ' The two stored email parameters act as a three-step state. With neither set, an address
        ' can be typed. With an address but no code, only the code box is open. With both set, the
        ' address counts as validated and everything is locked, and disabling the send button
        ' later also disables Save on the Email tab. If a code is stored without an address, no
        ' branch applies and all controls stay as reset above.
        If txtEmailId.Text = "" And txtValidationCode.Text = "" Then
            uEnableControls(True, txtEmailId)
            uEnableControls(False, txtValidationCode)
        ElseIf txtEmailId.Text <> "" And txtValidationCode.Text = "" Then
            uEnableControls(False, txtEmailId)
            uEnableControls(True, txtValidationCode)
        ElseIf txtEmailId.Text <> "" And txtValidationCode.Text <> "" Then
            uEnableControls(False, btnSendValidationCode, txtValidationCode, txtEmailId)
        End If

    End Sub

    ''' <summary>
    ''' Each caption goes to the registry as typed, but the matching global falls back to
    ''' "InformationN" when blank. For example, an empty txtInfo3 stores "" and sets gInfo3Caption
    ''' to "Information3".
    ''' </summary>
    Private Sub SaveSettings()
        setRegistry("INFORMATION1CAPTION", txtInfo1.Text)
        gInfo1Caption = IIf(txtInfo1.Text = "", "Information1", txtInfo1.Text)

        setRegistry("INFORMATION2CAPTION", txtInfo2.Text)
        gInfo2Caption = IIf(txtInfo2.Text = "", "Information2", txtInfo2.Text)

        setRegistry("INFORMATION3CAPTION", txtInfo3.Text)
        gInfo3Caption = IIf(txtInfo3.Text = "", "Information3", txtInfo3.Text)

        setRegistry("INFORMATION4CAPTION", txtInfo4.Text)
        gInfo4Caption = IIf(txtInfo4.Text = "", "Information4", txtInfo4.Text)

        setRegistry("INFORMATION5CAPTION", txtInfo5.Text)
        gInfo5Caption = IIf(txtInfo5.Text = "", "Information5", txtInfo5.Text)

        setRegistry("INFORMATION6CAPTION", txtInfo6.Text)
        gInfo6Caption = IIf(txtInfo6.Text = "", "Information6", txtInfo6.Text)

        setRegistry("INFORMATION7CAPTION", txtInfo7.Text)
        gInfo7Caption = IIf(txtInfo7.Text = "", "Information7", txtInfo7.Text)

        setRegistry("INFORMATION8CAPTION", txtInfo8.Text)
        gInfo8Caption = IIf(txtInfo8.Text = "", "Information8", txtInfo8.Text)

        setRegistry("INFORMATION9CAPTION", txtInfo9.Text)
        gInfo9Caption = IIf(txtInfo9.Text = "", "Information9", txtInfo9.Text)


        If chkInfo4.Checked = True Then
            setRegistry("SHOW_INFO4_IN_SELECTWINDOW", "TRUE")
            gShowInfo4 = True
        Else
            setRegistry("SHOW_INFO4_IN_SELECTWINDOW", "FALSE")
            gShowInfo4 = False
        End If

        If chkInfo5.Checked = True Then
            setRegistry("SHOW_INFO5_IN_SELECTWINDOW", "TRUE")
            gShowInfo5 = True
        Else
            setRegistry("SHOW_INFO5_IN_SELECTWINDOW", "FALSE")
            gShowInfo5 = False
        End If

        If chkInfo6.Checked = True Then
            setRegistry("SHOW_INFO6_IN_SELECTWINDOW", "TRUE")
            gShowInfo6 = True
        Else
            setRegistry("SHOW_INFO6_IN_SELECTWINDOW", "FALSE")
            gShowInfo6 = False
        End If


        setRegistry("COUNTRY_CODE", txtCountryCode.Text)
        ' WHOAMI is written as "MEMBERSHIP" on every save, whatever was changed.
        setRegistry("WHOAMI", "MEMBERSHIP")

        ' Stored as 1 or 0, which initSettings reads back with CInt.
        setParams("INCLUDE_SENDER_CODE", IIf(chkIncludeSenderCode.Checked = True, 1, 0), conMember, Nothing)
        setParams("SENDER_CODE", txtSenderCode.Text, conMember, Nothing)
        setParams("SENDER_POSITION", cmbSenderPosition.Text, conMember, Nothing)
        If chkFeesDues.Checked = True Then
            setParams("LASTYEAR_DUE_TRANSFER", "TRUE", conMember, Nothing)
        Else
            setParams("LASTYEAR_DUE_TRANSFER", "FALSE", conMember, Nothing)
        End If
        If chkFeesShedule.Checked = True Then
            setParams("LASTYEAR_FEESHEDULE_TRANSFER", "TRUE", conMember, Nothing)
        Else
            setParams("LASTYEAR_FEESHEDULE_TRANSFER", "FALSE", conMember, Nothing)
        End If

        setParams("IND_DEFAULT_SALUTID", ddlSalutIndividual.SelectedValue, conMember, Nothing)
        setParams("ORG_DEFAULT_SALUTID", ddlSalutOrganization.SelectedValue, conMember, Nothing)

        ' Writes "I" or "O"; initSettings treats anything but "I" as organisations.
        If OptIndividuals.Checked = True Then
            setParams("TYPE_OF_MEMBERS", "I", conMember, Nothing)
        Else
            setParams("TYPE_OF_MEMBERS", "O", conMember, Nothing)
        End If

    End Sub

    Private Sub enabledControls()

        If gIsProgrammer = True Then
            lblLastYearDue.Visible = True
            chkFeesDues.Visible = True
            lblFeesShedule.Visible = True
            chkFeesShedule.Visible = True
        Else
            lblLastYearDue.Visible = False
            chkFeesDues.Visible = False
            lblFeesShedule.Visible = False
            chkFeesShedule.Visible = False
        End If

        ' The sender code text, its position and their labels are editable only while Include
        ' Sender Code is checked. The CheckedChanged handler calls this again so the controls
        ' follow the box.
        If chkIncludeSenderCode.Checked = True Then
            uEnableControls(True, lblSenderCode, lblSenderCodePosition, txtSenderCode, cmbSenderPosition)
        Else
            uEnableControls(False, lblSenderCode, lblSenderCodePosition, txtSenderCode, cmbSenderPosition)
        End If

    End Sub

    ''' <summary>
    ''' Returns a boxed Boolean, since no return type is declared, which callers convert with CBool.
    ''' Checks run in order: blank address, then format, then connection. Only the first failure is
    ''' reported.
    ''' </summary>
    Private Function validSendCode()
        If String.IsNullOrWhiteSpace(txtEmailId.Text) Then
            uMsgE("Enter Email Id")
            txtEmailId.Focus()
            Return False
        ElseIf isEmailValid(txtEmailId.Text) <> "" Then
            txtEmailId.Focus()
            uMsgE("Invalid Email Id")
            Return False
        End If
        ' When the connection check fails, this method shows no message itself.
        If clsSMSPack.CheckInternetConnection() = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Draws one random byte per attempt and masks it to 0–127. It keeps the byte only if it is an
    ''' ASCII digit, uppercase letter or lowercase letter. For example, 200 And 127 = 72 gives "H",
    ''' while 47 is rejected.
    ''' </summary>
    Private Function RandomAlphaNumString(ByVal intLen As Integer)
        Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
        Dim buf(0) As Byte

        Dim RetStr As String
        Dim n As Integer

        Dim bytAscii As Byte

        For n = 1 To intLen
            rng.GetBytes(buf)
            ' About 62 of the 128 masked values are accepted, so each character takes roughly two
            ' draws on average.
            bytAscii = CByte(buf(0) And 127)
            If (bytAscii >= 48 And bytAscii <= 57) _
                Or (bytAscii >= 65 And bytAscii <= 90) _
                Or (bytAscii >= 97 And bytAscii <= 122) Then

                ' RetStr starts as Nothing, and VB concatenation treats it as empty. An intLen of
                ' 0 therefore returns Nothing rather than "".
                RetStr = RetStr & Chr(bytAscii)

            Else
                ' Decrementing the loop counter repeats this position, so the result always has
                ' exactly intLen characters.
                n = n - 1

            End If
        Next

        Return RetStr
    End Function

    Private Function SendCodeToMail(ByVal emailId As String, ByVal verifycode As String) As Boolean
        Dim Message As String
        Dim URLLink As String

        Message = "Verification Code is " & verifycode
        ' Only the address is URL-escaped before it is put into the query string.
        URLLink = "http://mailservice.example/mailgeneral.php?To=" & Uri.EscapeDataString(emailId) & "&Subject=Membership%20Email%20Verification%20Code&Message=" & Message
        Dim req As New System.Net.WebClient
        ' A network failure raises an exception, which reaches the caller's Catch and errorTrap
        ' instead of returning False.
        Dim result As String = req.DownloadString(URLLink)

        ' Success is judged only by the trimmed reply containing "Message has been sent", compared
        ' case-insensitively. Any other reply counts as a failure.
        If InStr(1, Trim(result), "Message has been sent", CompareMethod.Text) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Function verifySendCode()
        If String.IsNullOrWhiteSpace(txtValidationCode.Text) Then
            txtValidationCode.Focus()
            uMsgE("Enter Validation Code")
            Return False
        ElseIf getFormOptions("E_MAIL", cnstFormName, "") <> txtValidationCode.Text Then
            txtValidationCode.Focus()
            uMsgE("Validation Code Not Matching.")
            Return False
        End If
        Return True
    End Function

#End Region

    Private Sub frmFormSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Cursor = Cursors.WaitCursor

            init()

            ' The cursor is reset on both the success and the error path, so a failed load does
            ' not leave the wait cursor showing.
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' On the Email tab, Save only verifies the code and does not call SaveSettings. Other
            ' tab edits are saved only when Save is pressed on another tab.
            If TabSettings.SelectedTab Is EmailTab Then
                ' The address and connection are checked again before the code is compared, so
                ' validation can fail offline even with the right code.
                If CBool(validSendCode()) = True Then
                    If CBool(verifySendCode()) = True Then

                        ' Storing the code is what makes the next load take the fully validated
                        ' branch in initSettings.
                        setParams("EMAIL_VALIDATION_CODE", txtValidationCode.Text, conMember, Nothing)

                        uMsgI("Validated sucessfully")
                        uEnableControls(False, btnSendValidationCode, txtValidationCode, btnSave)
                    End If
                End If
            Else
                SaveSettings()
                uMsgI("Settings Saved")
            End If

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub chkIncludeSenderCode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludeSenderCode.CheckedChanged
        Try
            enabledControls()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmFormSettings_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub


    Private Sub TabSettings_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabSettings.SelectedIndexChanged
        Try

            If TabSettings.SelectedTab Is EmailTab Then
                btnSendValidationCode.Visible = True
                btnAnotherAccount.Visible = True
                ' A disabled send button means validation has finished, so Save is disabled too.
                ' On every other tab Save is always enabled.
                If btnSendValidationCode.Enabled = False Then
                    uEnableControls(False, btnSave)
                Else
                    uEnableControls(True, btnSave)
                End If
            Else
                btnSendValidationCode.Visible = False
                btnAnotherAccount.Visible = False
                uEnableControls(True, btnSave)
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnSendValidationCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendValidationCode.Click
        Try
            If CBool(validSendCode()) = True Then
                ' The code is stored only after the mail service reports success. A failed send
                ' leaves the previous E_MAIL option and address parameter unchanged.
                Dim verifycode As String = RandomAlphaNumString(6)

                If SendCodeToMail(txtEmailId.Text, verifycode) Then
                    setParams("USER_EMAIL_ID", txtEmailId.Text, conMember, Nothing)
                    ' The generated code is kept as a form option, not in the parameters. It is
                    ' moved into EMAIL_VALIDATION_CODE only after the user confirms it on Save.
                    setFormOptions("E_MAIL", verifycode, cnstFormName)

                    uMsgI("Verification Code is send to your Email-Id")
                    uEnableControls(False, txtEmailId)
                    uEnableControls(True, txtValidationCode)
                    txtValidationCode.Focus()
                Else
                    uMsgI("Try again")
                End If

            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnAnotherAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnotherAccount.Click
        Try
            If MsgBox("Do you want to change your account?", MsgBoxStyle.YesNo, "Another account") = MsgBoxResult.Yes Then
                ' Clears the address, the confirmed code and the pending E_MAIL code together.
                ' This returns the email tab to its first state, in which a new address can be
                ' entered and Save is enabled again.
                uTxtClear(txtValidationCode, txtEmailId)

                setParams("USER_EMAIL_ID", "", conMember, Nothing)
                setParams("EMAIL_VALIDATION_CODE", "", conMember, Nothing)
                setFormOptions("E_MAIL", "", cnstFormName)

                uEnableControls(False, txtValidationCode)
                uEnableControls(True, txtEmailId, btnSendValidationCode, btnSave)
                txtEmailId.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
