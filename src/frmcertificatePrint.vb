' Lets the user pick a member through the shared selection dialog, then fills this form with that
' member's contact details and any stored certificate number. On Print it rewrites the member's
' certificate record and opens a report preview built from that record. The class-level memberId
' carries the chosen member between steps; refreshForm sets it to -1 and getMemberDetails sets it
' from the global gSelectReturnId. The order is fixed: selection, then details, then isPrintable,
' then savePreview, then Preview. Preview reads the certificate row that savePreview has just
' written, so saving must come first.
Imports System.Data
Imports System.Data.SqlClient
Imports MembershipManagement.mdlGeneral
Public Class frmcertificatePrint
    Private Const cnstFormCaption As String = "Certificate Print"
    Dim cmd As New SqlCommand
    ''' <summary>
    ''' Holds the result of the last getMemberDetails query and is replaced on every call.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' A value of -1 means no member is loaded. savePreview and Preview build their SQL from this
    ''' field, not from the text boxes.
    ''' </summary>
    Dim memberId As Long

#Region " Form Initialization Procedures"
    ''' <summary>
    ''' Runs once from the Load handler: applies title and icon, then clears the fields and reads
    ''' the column settings.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()

    End Sub

    Private Sub initForm()
        '**********************
        Call mdlForm.showTitleIcon(Me)
        '*****************************        
    End Sub

    ''' <summary>
    ''' Each refresh re-reads the registry captions and resets memberId to -1, so an earlier
    ''' member's id cannot reach a later save.
    ''' </summary>
    Private Sub refreshForm()
        initFormCaption()
        Call uTxtClear(New TextBox() {txtName, txtMembNo, txtMobileNo, txtPresentAddress, txtPrefix, txtMembershipNo, txtSuffix})
        memberId = -1
    End Sub

    ''' <summary>
    ''' Fills the global show flags and captions that selectMember uses to decide which extra
    ''' columns the dialog lists.
    ''' </summary>
    Private Sub initFormCaption()
        '*************************************************************************************
        gShowInfo4 = CBool(getRegistry("SHOW_INFO4_IN_SELECTWINDOW"))
        gShowInfo5 = CBool(getRegistry("SHOW_INFO5_IN_SELECTWINDOW"))
        gShowInfo6 = CBool(getRegistry("SHOW_INFO6_IN_SELECTWINDOW"))

        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")

        ' A caption that compares equal to Nothing falls back to a generic label, so the dialog
        ' header is never blank.
        If gInfo4Caption = Nothing Then
            gInfo4Caption = "Information4"
        End If
        If gInfo5Caption = Nothing Then
            gInfo5Caption = "Information5"
        End If
        If gInfo6Caption = Nothing Then
            gInfo6Caption = "Information6"
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Builds the column list for frmSelect from the three show flags. LoadSelectDet always gets
    ''' eleven arguments: MemberId, name, membership number, then each enabled information column,
    ''' then mobile and address, padded with "''" literals. The captions and currCols count the
    ''' visible columns after the id. For example, with only the fourth flag on there are five
    ''' columns: Name, Membership No., the Information4 caption, Mobile No. and Address.
    ''' </summary>
    Private Sub selectMember()
        Dim frmB As frmSelect = frmSelect
        '*************************************************************************************
        With frmB
            ' All three flags on gives seven visible columns. The information columns get width 1
            ' so the seven still fit.
            If (gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = True) Then
                frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "MobNo", "PresentAddress", "''", "''", "''")
                frmB.currCapName1 = "Name"
                frmB.currCapName2 = "Membership No."
                frmB.currCapName3 = gInfo4Caption
                frmB.currCapName4 = gInfo5Caption
                frmB.currCapName5 = gInfo6Caption
                frmB.currCapName6 = "Mobile No."
                frmB.currCapName7 = "Address"
                frmB.currColWidth(2, 2, 1, 1, 1, 1, 1, 0, 0, 0)
                .currCols = 7
            Else
                ' No flags on gives the shortest layout: four columns with equal widths.
                If (gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "MobNo", "PresentAddress", "''", "''", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = "Mobile No."
                    frmB.currCapName4 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                    .currCols = 4

                ElseIf (gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "MobNo", "PresentAddress", "''", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo4Caption
                    frmB.currCapName4 = "Mobile No."
                    frmB.currCapName5 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                    .currCols = 5
                ElseIf (gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "MobNo", "PresentAddress", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo4Caption
                    frmB.currCapName4 = gInfo5Caption
                    frmB.currCapName5 = "Mobile No."
                    frmB.currCapName6 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                    .currCols = 6
                ElseIf (gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "MobNo", "PresentAddress", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo4Caption
                    frmB.currCapName4 = gInfo6Caption
                    frmB.currCapName5 = "Mobile No."
                    frmB.currCapName6 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                    .currCols = 6
                ElseIf (gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "MobNo", "PresentAddress", "''", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo5Caption
                    frmB.currCapName4 = "Mobile No."
                    frmB.currCapName5 = "Address"
                    frmB.currColWidth(2, 2, 2, 1, 2, 0, 0, 0, 0, 0)
                    .currCols = 5
                ElseIf (gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "MobNo", "PresentAddress", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo4Caption
                    frmB.currCapName4 = gInfo5Caption
                    frmB.currCapName5 = "Mobile No."
                    frmB.currCapName6 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                    .currCols = 6
                ElseIf (gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "MobNo", "PresentAddress", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo5Caption
                    frmB.currCapName4 = gInfo6Caption
                    frmB.currCapName5 = "Mobile No."
                    frmB.currCapName6 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                    .currCols = 6
                ElseIf (gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "MobNo", "PresentAddress", "''", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo6Caption
                    frmB.currCapName4 = "Mobile No."
                    frmB.currCapName5 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                    .currCols = 5
                ElseIf (gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "MobNo", "PresentAddress", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo4Caption
                    frmB.currCapName4 = gInfo6Caption
                    frmB.currCapName5 = "Mobile No."
                    frmB.currCapName6 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                    .currCols = 6
                ElseIf (gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True) Then
                    frmB.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "MobNo", "PresentAddress", "''", "''", "''", "''")
                    frmB.currCapName1 = "Name"
                    frmB.currCapName2 = "Membership No."
                    frmB.currCapName3 = gInfo5Caption
                    frmB.currCapName4 = gInfo6Caption
                    frmB.currCapName5 = "Mobile No."
                    frmB.currCapName6 = "Address"
                    frmB.currColWidth(2, 2, 2, 2, 2, 2, 0, 0, 0, 0)
                    .currCols = 6
                End If
            End If

            ' The LEFT JOIN keeps members with no preferred mobile row in the list; their MobNo is
            ' simply empty.
            frmB.currTable = " Member LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y' "
            frmB.currOrderBy = "MemberName"
            frmB.IsExtendedSearch = False
            ' The dialog opens 100 pixels left of this form. "1=1 " as the filter lists every
            ' member, sorted by name.
            frmB.currLeft = Me.Location.X - 100
            frmB.currTop = Me.Location.Y
            frmB.currConn = conMember
            frmB.currWhere = "1=1 "
            frmB.currFormHW(300, 850)
            ' ShowDialog blocks until the dialog closes. The caller then reads gSelectReturnId and
            ' treats -1 as no selection.
            .ShowDialog()
        End With
        ' This clears only the local reference to the dialog.
        frmB = Nothing

    End Sub

    ''' <summary>
    ''' Uses LEFT JOINs so a member without a preferred mobile or a certificate row still returns
    ''' one row. Its null columns turn into empty text through ToString. memberId is taken from
    ''' gSelectReturnId rather than the parameter; the only caller passes that same value.
    ''' </summary>
    Private Sub getMemberDetails(ByVal currenrId As Long)
        Dim da As New SqlDataAdapter
        Dim sql As String
        sql = " SELECT Member.MemberId,MemberName,MembershipNo,Information4, " & _
              " Information5,Information6, MobNo,PresentAddress, " & _
              " CNoPrefix, CNoSuffix, CNo " & _
              " FROM  Member LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND MemberMob.PrefredMob='Y' " & _
              "LEFT JOIN MembershipCertificate ON Member.MemberId=MembershipCertificate.MemberId " & _
              " WHERE Member.MemberId=" & currenrId & _
              " ORDER BY MemberName"
        dt = New DataTable
        ' The empty table created on the line above is discarded; getDataTable supplies the table
        ' actually used.
        dt = getDataTable(sql, conMember, Nothing)
        ' With no row, the fields stay cleared and memberId stays -1. isPrintable then stops on
        ' the empty membership number.
        If dt.Rows.Count > 0 Then
            txtName.Text = dt.Rows(0).Item("MemberName").ToString
            txtMembNo.Text = dt.Rows(0).Item("MembershipNo").ToString
            txtPresentAddress.Text = dt.Rows(0).Item("PresentAddress").ToString
            txtMobileNo.Text = dt.Rows(0).Item("MobNo").ToString
            memberId = gSelectReturnId
            txtPrefix.Text = dt.Rows(0).Item("CNoPrefix").ToString
            txtSuffix.Text = dt.Rows(0).Item("CNoSuffix").ToString
            txtMembershipNo.Text = dt.Rows(0).Item("CNo").ToString

            ' No stored CNo means this member has no certificate yet. A number is proposed from
            ' getNewId, and the prefix and suffix last saved by savePreview are reused. For
            ' example, with a saved prefix "A/", suffix "/X" and 15 returned, the printed
            ' certificate becomes "A/15/X".
            If txtMembershipNo.Text = "" Then
                txtMembershipNo.Text = CStr(getNewId("CNo", "MembershipCertificate", conMember, Nothing))
                txtPrefix.Text = getFormOptions("MEMBERSHIP-CERTIFICATE-PREFIX", Me.Name, "")
                txtSuffix.Text = getFormOptions("MEMBERSHIP-CERTIFICATE-SUFIX", Me.Name, "")
            End If
        End If

    End Sub

#Region "Preview"
    ''' <summary>
    ''' Checks the member first, then the certificate number. It shows a message and moves focus to
    ''' the first empty field, and returns True only when both are filled.
    ''' </summary>
    Private Function isPrintable() As Boolean
        If txtMembNo.Text = "" Then
            isPrintable = False
            uMsgE("Select Member")
            txtMembNo.Focus()
        ElseIf txtMembershipNo.Text = "" Then
            isPrintable = False
            uMsgE("Enter Certificate Number")
            txtMembershipNo.Focus()
        Else
            isPrintable = True
        End If
    End Function

    ''' <summary>
    ''' Reads the member together with the certificate written by savePreview. The INNER JOIN on
    ''' SalutationMaster gives no row for a member whose SalutationId has no match there. LEFT JOINs
    ''' keep members lacking a type or certificate.
    ''' </summary>
    Private Sub Preview()
        Dim sql As String
        Dim dsCer As New DataSet
        Dim rptCer As New MembershipCertificateFormat2

        Dim criteria As New Hashtable
        '**************************************************************************
        sql = " SELECT     Member.MembershipNo, MembershipCertificate.CertificateNo, Member.Information4, " & _
              " Member.Information7,Member.Information8, Member.MemberName, Member.PresentAddress, " & _
              " MemberTypeMaster.MemberType, SalutationMaster.Salutation, Member.DOJ " & _
              " FROM    Member LEFT JOIN " & _
              " MemberTypeMaster ON Member.MemberTypeId = MemberTypeMaster.MemberTypeId INNER JOIN " & _
              " SalutationMaster ON Member.SalutationId = SalutationMaster.SalutationId LEFT OUTER JOIN " & _
              " MembershipCertificate ON Member.MemberId = MembershipCertificate.MemberId" & _
              " WHERE Member.MemberId = " & memberId
        dsCer = getDataSet(sql, Nothing, Nothing)
        ' The report binds to this table name, so the first returned table is renamed before the
        ' viewer opens.
        dsCer.Tables(0).TableName = "dtMemberCertificateFormat2"
        Call showViewer(rptCer, dsCer, "MembershipCertificateFormat2.rpt", Nothing)
    End Sub

    ''' <summary>
    ''' Opens the shared connection if needed. Inside one transaction it deletes the member's
    ''' existing certificate rows and inserts a single new row with a fresh CertificateId, so
    ''' reprinting replaces rather than adds. Prefix and suffix columns are written only when
    ''' non-empty. CertificateNo is the three parts joined: prefix "MC-", number 42 and an empty
    ''' suffix store "MC-42" and leave CNoSuffix out.
    ''' </summary>
    Private Sub savePreview()
        Dim recId As Long
        Dim certificate As String
        Dim criteria As New Hashtable
        '*****************************************************************************************
        If conMember.State <> ConnectionState.Open Then conMember.Open()
        Dim trans As SqlTransaction = conMember.BeginTransaction()
        Try
            deleteRecords("MembershipCertificate", "MemberId=" & memberId, conMember, trans)

            criteria.Clear()
            recId = getNewUnreservedId("CertificateId", "MembershipCertificate", conMember, trans)
            criteria.Add("CertificateId", recId)
            criteria.Add("MemberId", memberId)
            If txtPrefix.Text <> "" Then
                criteria.Add("CNoPrefix", strSQL(txtPrefix.Text))
            End If
            If txtSuffix.Text <> "" Then
                criteria.Add("CNoSuffix", strSQL(txtSuffix.Text))
            End If
            criteria.Add("CNo", txtMembershipNo.Text)
            certificate = txtPrefix.Text & txtMembershipNo.Text & txtSuffix.Text
            criteria.Add("CertificateNo", strSQL(certificate))
            saveRecords("MembershipCertificate", criteria, "", conMember, trans)
            ' The delete and the insert commit together. Any failure rolls both back and rethrows,
            ' so btnPrint_Click reports the error and skips the preview.
            trans.Commit()
        Catch
            trans.Rollback()
            Throw
        End Try
        'save options:
        setFormOptions("MEMBERSHIP-CERTIFICATE-PREFIX", txtPrefix.Text, Me.Name)
        setFormOptions("MEMBERSHIP-CERTIFICATE-SUFIX", txtSuffix.Text, Me.Name)
    End Sub

    ''' <summary>
    ''' Errors during setup are reported through errorTrap after the cursor is restored, so the form
    ''' still opens.
    ''' </summary>
    Private Sub frmcertificatePrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            Call init()
            btnPopupName.Focus()
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region


    Private Sub btnPopupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopupName.Click
        Try
            Call selectMember()
            ' Clearing before loading removes the previous member's fields. If the lookup returns
            ' no row, the form stays empty.
            If gSelectReturnId <> -1 Then
                Call refreshForm()
                getMemberDetails(gSelectReturnId)
            End If
            ' Resets the cursor after the selection dialog closes.
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Clears everything, including memberId, and returns focus to the member picker.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Call refreshForm()
            btnPopupName.Focus()
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub txtMembershipNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMembershipNo.KeyPress
        ' Every keystroke in the certificate number box is filtered through decimalTextBox before
        ' it reaches the field.
        Call decimalTextBox(CType(sender, TextBox), True, e, 2, False)
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Saving comes before previewing because Preview reads the certificate row from the
            ' database, not from the text boxes.
            If isPrintable() = True Then
                Cursor = Cursors.WaitCursor
                Call savePreview()
                Call Preview()
                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' Enter moves through prefix, number and suffix to Print, giving a keyboard-only path to
    ''' printing.
    ''' </summary>
    Private Sub txtPrefix_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrefix.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMembershipNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the number moves on to the suffix.
    ''' </summary>
    Private Sub txtMembershipNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMembershipNo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSuffix.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the suffix moves focus to Print, so a second Enter starts saving and previewing.
    ''' </summary>
    Private Sub txtSuffix_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSuffix.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnPrint.Focus()
        End If
    End Sub


End Class
