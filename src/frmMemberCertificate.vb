' Records which scanned certificate pages belong to a member. The user picks a member through
' frmSelect, chooses a certificate type and page number, and browses to an image for that page.
' Each page becomes a row in dgvCertificate, and that grid is the working state the other methods
' read from. Saving deletes the member's MemberCertificate and MemberCertificateDet rows and
' rewrites them inside one SqlTransaction, then copies the images into a per-member folder under
' the startup path. The flag field turns off the grid-selection and page-combo handlers while code
' changes those controls itself. Saving relies on rows of the same certificate sitting next to
' each other.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO

Public Class frmMemberCertificate
    Implements IObserver

    Private Const cnstFormCaption As String = "Member Certificate"
#Region "Variables, Const and Enums"
    '---- datagridview ----
    Dim cxCertificateId As Byte = 0
    Dim cxCertificate As Byte = 1
    Dim cxPages As Byte = 2
    Dim cxPath As Byte = 3
    Dim cxTotPage As Byte = 4
    Dim cxStatus As Byte = 5
    ''' <summary>
    ''' The grid always holds at least this many rows. Blank rows pad it below the filled ones, and
    ''' addData and the Delete-key handler add or remove rows to keep that count.
    ''' </summary>
    Private Const cnstGridMinRows As Integer = 15
    ''' <summary>
    ''' Set to 1 while code changes the grid selection or the page combo.
    ''' dgvCertificate_SelectionChanged and ddlPageNo_SelectedIndexChanged return at once while it
    ''' is 1, so they do not reload the combos or the preview in the middle of an update.
    ''' </summary>
    Dim flag As Integer
    Dim cmd As New SqlCommand
    ''' <summary>
    ''' Reused for each query in getMemberDetails. After a load it holds the certificate rows.
    ''' </summary>
    Dim dt As New DataTable
    ''' <summary>
    ''' -1 means no member is selected. isValidBrowse and isValidSave both refuse to go on in that
    ''' state.
    ''' </summary>
    Dim memberId As Long
    ''' <summary>
    ''' Set by save for the row being written, so the error message in btnSave_Click can name the
    ''' page that failed.
    ''' </summary>
    Dim pagNo As Integer
    Dim certName As String
#End Region

#Region " Form Subs and Functions "
    ''' <summary>
    ''' Builds the controls first, then resets them to an empty new-entry state.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        showTitleIcon(Me)
        initGrid()
    End Sub

    ''' <summary>
    ''' True once a member with stored certificates is loaded. isValidDelete only allows deletion in
    ''' that state.
    ''' </summary>
    Private editMode As Boolean
    ''' <summary>
    ''' Brings the form back to new-entry state: clears the member fields, the combos, the preview
    ''' and the grid, and sets memberId to -1. A loaded member must come after this call, because it
    ''' wipes the grid.
    ''' </summary>
    Private Sub refreshForm()
        initFormCaption()
        uTxtClear(txtName, txtMembNo, txtMobileNo, txtPresentAddress, txtTotPages)
        initCombo()
        pbCertificate.Image = Nothing
        memberId = -1
        ddlPageNo.SelectedIndex = -1
        ddlCertificate.SelectedIndex = -1
        initGrid()
        editMode = changeMode(Me, cnstFormCaption, False)
        ' Clears the selection the grid may have put on its first row, so no row looks chosen.
        removeSelection()
    End Sub

    ''' <summary>
    ''' Id of the MemberCertificate header that save is currently adding detail rows under.
    ''' </summary>
    Private memberCertificateId As Long
    ''' <summary>
    ''' Rebuilds the columns from scratch and adds the blank padding rows. Any loaded data is
    ''' therefore lost.
    ''' </summary>
    Private Sub initGrid()
        dgvCertificate.Columns.Clear()
        uDgdfillHeader(dgvCertificate, "CertificateId", "Certificate", "Page No.", "Path", "TotPage", "Status")
        uDgdSetColumnWidthAuto(dgvCertificate, 0, 2, 1, 0, 0, 0)
        udgdColumnAlign(dgvCertificate, DataGridViewContentAlignment.MiddleLeft, cxCertificate, cxPages, cxPath, cxTotPage)
        udgdColumnNotSortable(dgvCertificate, cxCertificateId, cxCertificate, cxPages, cxPath, cxTotPage, cxStatus)
        dgvCertificate.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvCertificate.AllowUserToDeleteRows = True
        dgvCertificate.Rows.Add(cnstGridMinRows)
    End Sub

    ''' <summary>
    ''' An empty message refills the certificate combo, and so does the observer message
    ''' "&lt;CERTIFICATE&gt;". Any other message leaves it unchanged.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        If wMsg = "<CERTIFICATE>" Or wMsg = "" Then
            ucboFillBySort("CertificateId", "CertificateDesc", "CertificateMaster", ddlCertificate, conMember, False, False, 2, "")
        End If
    End Sub

    ''' <summary>
    ''' Scans every grid row, blank rows included, and returns the highest page number stored for
    ''' certId. It returns 0 when no row has that certificate. Example: rows for certificate 3 with
    ''' pages 1, 4 and 2 give 4.
    ''' </summary>
    Private Function findMaxPage(certId As Long)
        Dim maxPg As Integer = 0

        For i = 0 To dgvCertificate.RowCount - 1

            If dgvCertificate.Item(cxCertificateId, i).Value = certId Then
                If dgvCertificate.Item(cxPages, i).Value > maxPg Then
                    maxPg = dgvCertificate.Item(cxPages, i).Value
                End If
            End If
        Next
        Return maxPg
    End Function

    ''' <summary>
    ''' Resets the page controls for the certificate now in the combo. Total pages is set to the
    ''' highest page already in the grid. When there is none, the box stays empty and the page list
    ''' stays empty.
    ''' </summary>
    Private Sub fillTotPage()
        Dim totPg As Integer = findMaxPage(ddlCertificate.SelectedValue)
        ' Putting "1" in and then clearing it makes the text change at least once. TextChanged
        ' then rebuilds ddlPageNo from an empty value, which gives no items.
        txtTotPages.Text = 1
        txtTotPages.Clear()
        ddlPageNo.Items.Clear()
        ddlPageNo.SelectedIndex = -1

        If totPg <> 0 Then
            ' Setting the text fires TextChanged again, and that fills ddlPageNo with pages 1 to
            ' totPg.
            txtTotPages.Text = totPg
        End If
    End Sub


    ''' <summary>
    ''' Reads from the registry which of the three extra member information fields to show, and
    ''' their captions. A caption with no value falls back to a generic name.
    ''' </summary>
    Private Sub initFormCaption()
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")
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

    ''' <summary>
    ''' Opens the member picker. The branch chosen adds only the information columns whose registry
    ''' flags are set, and always puts mobile number last. Unused column slots get the SQL literal
    ''' ''. currCols matches the number of captions set. Example: only flag 4 set gives Name,
    ''' Membership No., the Information4 caption and Mobile No., so 4 columns. The chosen id comes
    ''' back through gSelectReturnId.
    ''' </summary>
    Private Sub selectMember()
        With frmSelect
            If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "MobNo", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = gInfo6Caption
                .currCapName6 = "Mobile No."
                .currColWidth(2, 2, 1, 1, 1, 1, 0, 0, 0, 0)
                .currCols = 6
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "MobNo", "''", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = "Mobile No."
                .currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
                .currCols = 3
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "MobNo", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "MobNo", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "MobNo", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currCapName5 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "MobNo", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = "Mobile No."
                .currColWidth(2, 2, 2, 1, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = True And gShowInfo5 = True And gShowInfo6 = False Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "MobNo", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo5Caption
                .currCapName5 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "MobNo", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currCapName5 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "MobNo", "''", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo6Caption
                .currCapName4 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
                .currCols = 4
            ElseIf gShowInfo4 = True And gShowInfo5 = False And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "MobNo", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo4Caption
                .currCapName4 = gInfo6Caption
                .currCapName5 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            ElseIf gShowInfo4 = False And gShowInfo5 = True And gShowInfo6 = True Then
                .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "MobNo", "''", "''", "''", "''", "''")
                .currCapName1 = "Name"
                .currCapName2 = "Membership No."
                .currCapName3 = gInfo5Caption
                .currCapName4 = gInfo6Caption
                .currCapName5 = "Mobile No."
                .currColWidth(2, 2, 2, 2, 2, 0, 0, 0, 0, 0)
                .currCols = 5
            End If
            ' Joins only the preferred mobile number, so each member appears on one row.
            .currTable = " Member LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y' "
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Location.X + 80
            .currTop = Location.Y + 185
            .currConn = conMember
            .currWhere = "1=1 "
            .currFormHW(350, 800)
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Fills the member fields, then one grid row per stored certificate page. Rows come ordered by
    ''' CertificateId, so each certificate's pages are adjacent, which save needs. memberId is taken
    ''' from gSelectReturnId, which both callers have just set and passed in as currenrId. Loading
    ''' any stored page switches the form to edit mode.
    ''' </summary>
    Private Sub getMemberDetails(currenrId As Long)
        Dim da As New SqlDataAdapter
        'Get member details from db
        Dim mbr As String = "SELECT Member.MemberId,MemberName,MembershipNo,Information4, Information5,Information6, MobNo,PresentAddress " & _
                            " FROM  Member LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y' " & _
                            " WHERE Member.MemberId=" & currenrId & " ORDER BY MemberName"
        dt = New DataTable
        dt = getDataTable(mbr, conMember, Nothing)

        If dt.Rows.Count > 0 Then
            txtName.Text = dt.Rows(0)("MemberName").ToString
            txtMembNo.Text = dt.Rows(0)("MembershipNo").ToString
            txtPresentAddress.Text = dt.Rows(0)("PresentAddress").ToString
            txtMobileNo.Text = dt.Rows(0)("MobNo").ToString
            ' memberId stays -1 if the member row is not found. getPath below then builds paths
            ' for the folder named -1.
            memberId = gSelectReturnId
        End If

        'get Member certificate details
        mbr = "SELECT MemberCertificate.MemberCertificateId,MemberCertificate.CertificateId, PageNo,TotalPageNo,CertificateDesc " & _
               " FROM MemberCertificate INNER JOIN MemberCertificateDet ON MemberCertificate.MemberCertificateId=MemberCertificateDet.MemberCertificateId " & _
               " INNER JOIN CertificateMaster ON  MemberCertificate.CertificateId=CertificateMaster.CertificateId " & _
               " WHERE MemberId=" & currenrId & " ORDER BY MemberCertificate.CertificateId"

        dt = New DataTable
        dt = getDataTable(mbr, conMember, Nothing)

        If dt.Rows.Count > 0 Then
            editMode = changeMode(Me, cnstFormCaption, True)
            For i = 0 To dt.Rows.Count - 1
                ' The first rows reuse the blank padding rows. Only pages beyond the padding need
                ' new rows.
                If i >= cnstGridMinRows Then
                    dgvCertificate.Rows.Add()
                End If
                dgvCertificate.Item(cxCertificateId, i).Value = dt.Rows(i)("CertificateId").ToString
                dgvCertificate.Item(cxCertificate, i).Value = dt.Rows(i)("CertificateDesc").ToString
                dgvCertificate.Item(cxPages, i).Value = dt.Rows(i)("PageNo").ToString
                ' The stored file's path, where saveImage wrote it on an earlier save. For these
                ' rows the source path and the destination path are the same.
                dgvCertificate.Item(cxPath, i).Value = getPath(memberId, dt.Rows(i)("CertificateId").ToString(), dt.Rows(i)("PageNo").ToString())
                dgvCertificate.Item(cxTotPage, i).Value = dt.Rows(i)("TotalPageNo").ToString
                ' 1 marks a page that already has a stored file. The second loop in save leaves
                ' such a page's file alone.
                dgvCertificate.Item(cxStatus, i).Value = 1
                dgvCertificate.Rows(i).Selected = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Builds the path of a stored page under Certificate Images, in the form
    ''' member\certificate.page.jpg. Example: member 12, certificate 3, page 2 gives ...\Certificate
    ''' Images\12\3.2.jpg. It returns "" when the Certificate Images folder does not exist.
    ''' </summary>
    Private Function getPath(currentId As Long, certId As Long, pgNo As Long)
        Dim path As String = Application.StartupPath & "\Certificate Images"
        If Directory.Exists(path) Then
            ' The path goes to GDI+ (Image.FromFile) as given; MONO_IOMAP maps only managed file calls.
            path = (path & "\" & currentId & "\" & certId & "." & pgNo & ".jpg").Replace("\"c, IO.Path.DirectorySeparatorChar)
            Return path
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Checks the inputs a browse needs, in a set order: member, certificate, total pages, then
    ''' page number. It focuses the first missing one.
    ''' </summary>
    Private Function isValidBrowse() As Boolean
        If memberId = -1 Then
            uMsgE("Select Name")
            btnPopupName.Focus()
            Return False
        ElseIf ddlCertificate.SelectedIndex = -1 Then
            uMsgE("Select Certificate")
            ddlCertificate.Focus()
            Return False
        ElseIf txtTotPages.Text = "" Then
            uMsgE("Enter Total Pages")
            txtTotPages.Focus()
            Return False
        ElseIf ddlPageNo.SelectedIndex = -1 Then
            uMsgE("Select Page No.")
            ddlPageNo.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes the stored file for one page if it is there. This clears the destination so
    ''' saveImage, which writes only when no file exists, stores the new image.
    ''' </summary>
    Private Sub doDeleteImg(currentId As Long, certId As Long, pgNo As Integer)
        Dim impPath As String = Application.StartupPath & "\Certificate Images\" & currentId & "\" & certId & "." & pgNo & ".jpg"
        If File.Exists(impPath) Then
            File.Delete(impPath)
        End If
    End Sub

    Private Sub removeSelection()
        flag = 1
        For i = 0 To dgvCertificate.RowCount - 1
            dgvCertificate.Rows(i).Selected = False
        Next
        flag = 0
    End Sub

    ''' <summary>
    ''' Counts rows with a certificate id. The save loops use this as their upper bound, so they
    ''' rely on filled rows sitting above the blank padding. addToGrid keeps them there by inserting
    ''' at or before the count.
    ''' </summary>
    Private Function rowCount()
        Dim cnt As Integer
        For i = 0 To dgvCertificate.RowCount - 1
            If Not String.IsNullOrWhiteSpace(dgvCertificate.Item(cxCertificateId, i).Value) Then
                cnt = cnt + 1
            End If
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' Places the browsed file in the grid in one of three ways. It replaces the row with the same
    ''' certificate and page. Otherwise it inserts at the first row of the same certificate, which
    ''' keeps that certificate's pages together. Otherwise it appends after the last filled row.
    ''' Example: certificates [3,3,5] plus a new page of 5 are inserted at index 2.
    ''' </summary>
    Private Sub addToGrid(path As String)
        ' Blocks the selection handler while rows are removed and inserted. addData resets the
        ' flag on every exit path.
        flag = 1
        Dim cnt As Integer = rowCount()
        If cnt = 0 Then
            addData(0, path)
            Exit Sub
        Else
            For i = 0 To cnt - 1 'Same certificate same page
                If dgvCertificate.Item(cxCertificateId, i).Value = ddlCertificate.SelectedValue And dgvCertificate.Item(cxPages, i).Value = ddlPageNo.SelectedItem Then
                    ' Removing before inserting keeps the number of rows unchanged. The new row
                    ' takes status 0, so the old stored file is replaced on save.
                    dgvCertificate.Rows.RemoveAt(i)
                    addData(i, path)
                    Exit Sub
                End If
            Next

            For i = 0 To cnt - 1 'add same certificate where last
                If dgvCertificate.Item(cxCertificateId, i).Value = ddlCertificate.SelectedValue Then
                    addData(i, path)
                    Exit Sub
                End If
            Next

            addData(cnt, path)
        End If
        flag = 0
    End Sub

    ''' <summary>
    ''' Inserts one row at index from the current combo and total-pages values. After the insert it
    ''' drops one blank padding row, so adding a page does not grow the grid while padding remains.
    ''' Example: 3 filled rows plus 12 blank make 15. The insert makes 16, and the blank row at
    ''' index 15 is removed, giving 15 again.
    ''' </summary>
    Private Sub addData(ByVal index As Integer, ByVal path As String)
        dgvCertificate.Rows.Insert(index, 1)
        dgvCertificate.Item(cxCertificateId, index).Value = ddlCertificate.SelectedValue
        dgvCertificate.Item(cxCertificate, index).Value = ddlCertificate.Text
        dgvCertificate.Item(cxPages, index).Value = ddlPageNo.Text
        dgvCertificate.Item(cxPath, index).Value = path
        ' Val gives 0 for text it cannot read, instead of throwing.
        dgvCertificate.Item(cxTotPage, index).Value = Val(txtTotPages.Text)
        dgvCertificate.Item(cxStatus, index).Value = 0

        If dgvCertificate.RowCount > cnstGridMinRows AndAlso dgvCertificate.Item(cxCertificateId, cnstGridMinRows).Value = "" Then
            dgvCertificate.Rows.RemoveAt(cnstGridMinRows)
        End If
        flag = 0

    End Sub

    ''' <summary>
    ''' A save needs a member and at least one filled grid row.
    ''' </summary>
    Private Function isValidSave() As Boolean

        If memberId = -1 Then
            uMsgE("Select Name")
            btnPopupName.Focus()
            Return False
        ElseIf rowCount() = 0 Then
            uMsgE("Browse Certificate")
            btnBrowse.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes every file in the member's folder whose full path does not match a grid row's path.
    ''' Pages removed from the grid lose their stored files. So do pages whose row now points at a
    ''' newly browsed source file, because that path lies outside the folder.
    ''' </summary>
    Private Sub deleteEditImg(currentId As Long)

        ' Named with the system's separator, as getPath names the grid's stored pages.
        Dim path As String = (Application.StartupPath & "\Certificate Images\" & currentId).Replace("\"c, IO.Path.DirectorySeparatorChar)
        If Directory.Exists(path) Then
            Dim files() As String = (Directory.GetFiles(path))
            If files.Length Then
                For j = 0 To files.Length - 1
                    Dim delFound As Integer = 0
                    For i = 0 To dgvCertificate.RowCount - 1
                        ' An exact string comparison. It only matches rows whose path was built by
                        ' getPath for this member.
                        If files(j) = dgvCertificate.Item(cxPath, i).Value Then
                            delFound = 1
                        End If
                    Next
                    If delFound = 0 Then
                        File.Delete(files(j))
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies one page into member\certificate.page.jpg, creating the folders if needed. The copy
    ''' happens only when the destination is absent. Stored pages that were kept already exist
    ''' there, so they are not rewritten. The image is loaded into pbCertificate and saved from
    ''' there, so the preview ends on the last page saved.
    ''' </summary>
    Private Sub saveImage(currentId As String, flName As String, certId As Long, pagNo As Integer)
        Dim path As String = Application.StartupPath & "\Certificate Images"
        If Not Directory.Exists(path) Then
            Directory.CreateDirectory(path)
        End If

        path = path & "\" & currentId
        If Not Directory.Exists(path) Then
            Directory.CreateDirectory(path)
        End If

        If Not File.Exists(flName) Then
            ' When the source is missing, the combos are moved to that certificate and page. flag
            ' stops the page change from loading a preview.
            ddlCertificate.SelectedValue = certId
            flag = 1
            ddlPageNo.SelectedIndex = pagNo - 1
            flag = 0
        End If

        If Not File.Exists(path & "\" & certId & "." & pagNo & ".jpg") Then
            Dim oldImg As Image = pbCertificate.Image
            pbCertificate.Image = Image.FromFile(flName)
            ' The previous preview image is disposed once it is replaced, so its file handle does
            ' not stay open.
            If oldImg IsNot Nothing Then oldImg.Dispose()
            If pbCertificate.Image IsNot Nothing Then
                ' GDI+ gets the path as given (MONO_IOMAP maps only managed file calls).
                pbCertificate.Image.Save((path & "\" & certId & "." & pagNo & ".jpg").Replace("\"c, IO.Path.DirectorySeparatorChar))
            Else
                If File.Exists(path & "\" & certId & "." & pagNo & ".jpg") Then
                    File.Delete(path & "\" & certId & "." & pagNo & ".jpg")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces every certificate record of the member with what is in the grid, inside the
    ''' caller's transaction. Stored files are deleted or written only after every page's image
    ''' has loaded; those changes stay if the transaction is rolled back later.
    ''' </summary>
    Private Sub save(ByVal sqlTran As SqlTransaction)
        ' Reused for the columns of each insert. It is cleared before the header and again before
        ' the detail row.
        Dim f As New Hashtable
        Dim count As Integer = rowCount()
        ' Starts at -1, so the first row always opens a new header record.
        Dim certId As Long = -1
        ' Clearing the combo runs fillTotPage through its change event, which empties the page
        ' controls before the rows are written.
        ddlCertificate.SelectedIndex = -1
        ' Detail rows are deleted before their headers, because they are selected by the ids of
        ' those headers.
        deleteRecords("MemberCertificateDet", "MemberCertificateId IN (SELECT MemberCertificateId " & _
                                                " FROM MemberCertificate " & _
                                                " WHERE MemberId =" & memberId & ")", conMember, sqlTran)
        deleteRecords("MemberCertificate", "MemberId=" & memberId, conMember, sqlTran)

        For i = 0 To count - 1
            f.Clear()

            '-------- Member Certificate -------
            If dgvCertificate.Item(cxCertificateId, i).Value <> certId Then
                certId = dgvCertificate.Item(cxCertificateId, i).Value
                certName = dgvCertificate.Item(cxCertificate, i).Value
                memberCertificateId = getNewUnreservedId("MemberCertificateId", "MemberCertificate", conMember, sqlTran)
                f.Add("MemberCertificateId", memberCertificateId)
                f.Add("CertificateId", dgvCertificate.Item(cxCertificateId, i).Value)
                f.Add("MemberId", memberId)
                ' Stores the highest page present in the grid, not the typed total. Example: pages
                ' 1, 2 and 4 of one certificate store 4.
                f.Add("TotalPageNo", findMaxPage(certId))
                saveRecords("MemberCertificate", f, "", conMember, sqlTran)

            End If

            '-------- Member Certificate Detail -------
            pagNo = dgvCertificate.Item(cxPages, i).Value
            f.Clear()
            f.Add("MemberCertificateId", memberCertificateId)
            f.Add("PageNo", dgvCertificate.Item(cxPages, i).Value)
            saveRecords("MemberCertificateDet", f, "", conMember, sqlTran)
            ' A missing or unreadable page image fails here, before any stored file is touched.
            Image.FromFile(dgvCertificate.Item(cxPath, i).Value).Dispose()
        Next

        ' Clears stale files before the second loop writes new ones.
        deleteEditImg(memberId)
        For i = 0 To count - 1
            ' A browsed page's old stored file is removed first, so saveImage's existence check
            ' lets it write the new image.
            If dgvCertificate.Item(cxStatus, i).Value = 0 Then doDeleteImg(memberId, dgvCertificate.Item(cxCertificateId, i).Value, dgvCertificate.Item(cxPages, i).Value)

            '-------  Save Image -------
            saveImage(memberId, dgvCertificate.Item(cxPath, i).Value, dgvCertificate.Item(cxCertificateId, i).Value, dgvCertificate.Item(cxPages, i).Value)
        Next

    End Sub

    ''' <summary>
    ''' Opens the picker limited to members who already have certificate records, for editing or
    ''' deleting.
    ''' </summary>
    Private Sub editMember()

        With frmSelect
            .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "PresentAddress", "MobNo", "''", "''", "''", "''", "''", "''")
            .currTable = "Member LEFT JOIN MemberMob ON Member.MemberId=MemberMob.MemberId AND PrefredMob='Y'"
            .currOrderBy = "MemberName"
            .IsExtendedSearch = False
            .currLeft = Location.X + 80
            .currTop = Location.Y + 135
            .currConn = conMember
            .currWhere = "Member.MemberId IN(SELECT DISTINCT MemberId FROM MemberCertificate)"
            .currFormHW(400, 730)
            .currCapName1 = "Name"
            .currCapName2 = "Membership No."
            .currCapName3 = "Present Address"
            .currCapName4 = "Mobile No."
            .currColWidth(0.6, 1.8, 2, 0.8, 0, 0, 0, 0, 0, 0)
            .currCols = 4
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Only a member with stored certificates can be deleted. New-entry mode is refused.
    ''' </summary>
    Private Function isValidDelete()
        If editMode = False Then
            uMsgE("Deletion is not possible in new mode")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Deletes the member's stored files first, because Directory.Delete without the recursive flag
    ''' needs the folder to be empty.
    ''' </summary>
    Private Sub doDeleteAll(currentId As Long)
        Dim path As String = Application.StartupPath & "\Certificate Images\" & currentId
        If Directory.Exists(path) Then
            Dim files() As String = (Directory.GetFiles(path))
            If files.Length Then
                For i = 0 To files.Length - 1
                    File.Delete(files(i))
                Next i
            End If
            Directory.Delete(path)
        End If
    End Sub

    ''' <summary>
    ''' Removes every certificate record of the current member inside the caller's transaction.
    ''' Detail rows go before headers. The image folder is deleted after both deletes succeed, but
    ''' before the caller commits.
    ''' </summary>
    Private Sub deleteCertificateDetails(sqlTran As SqlTransaction)

        deleteRecords("MemberCertificateDet", "MemberCertificateId IN (SELECT MemberCertificateId " & _
                                                " FROM MemberCertificate " & _
                                                " WHERE MemberId =" & memberId & ")", conMember, sqlTran)
        deleteRecords("MemberCertificate", "MemberId=" & memberId, conMember, sqlTran)

        doDeleteAll(memberId)

    End Sub
#End Region


#Region " Form Events "

    Private Sub frmCertificate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            init()
            btnPopupName.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Limits what can be typed into the total-pages box, using the shared decimalTextBox helper.
    ''' </summary>
    Private Sub txtTotPages_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTotPages.KeyPress
        Try
            mdlTextbox.decimalTextBox(CType(sender, TextBox), True, e, 2, False)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the page list as 1 up to the entered total. Empty text gives Val 0, so the list
    ''' stays empty.
    ''' </summary>
    Private Sub txtTotPages_TextChanged(sender As Object, e As EventArgs) Handles txtTotPages.TextChanged
        Try
            ddlPageNo.Items.Clear()
            For i = 1 To Val(txtTotPages.Text)
                ddlPageNo.Items.Add(i)
            Next
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Stops the total from dropping below the highest page already in the grid for this
    ''' certificate. Example: the grid has page 5 and the user types 3, so the box is set back to 5.
    ''' </summary>
    Private Sub txtTotPages_Leave(sender As Object, e As EventArgs) Handles txtTotPages.Leave
        Try
            Dim totPgNwithImg As Integer = findMaxPage(ddlCertificate.SelectedValue)
            If totPgNwithImg > Val(txtTotPages.Text) Then
                txtTotPages.Text = totPgNwithImg
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Changing the certificate resets the page controls and the preview.
    ''' </summary>
    Private Sub ddlCertificate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlCertificate.SelectedIndexChanged
        Try
            fillTotPage()
            pbCertificate.Image = Nothing
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the stored or browsed image for the selected certificate and page. A matching row
    ''' whose file is missing shows a message. If no row matches, the preview is cleared.
    ''' </summary>
    Private Sub ddlPageNo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlPageNo.SelectedIndexChanged
        Try
            If flag = 1 Then Exit Sub
            For i = 0 To dgvCertificate.RowCount - 1 'Same certificate same page
                If dgvCertificate.Item(cxCertificateId, i).Value = ddlCertificate.SelectedValue And dgvCertificate.Item(cxPages, i).Value = ddlPageNo.SelectedItem Then
                    If File.Exists(dgvCertificate.Item(cxPath, i).Value) Then
                        ' The stream opens the file for reading before the preview loads and is
                        ' closed right after, so a file that cannot be opened throws into the
                        ' handler below.
                        Dim fileStr As New FileStream(dgvCertificate.Item(cxPath, i).Value, FileMode.Open, System.IO.FileAccess.Read)
                        mdlTextbox.AutosizeImage(dgvCertificate.Item(cxPath, i).Value, pbCertificate, PictureBoxSizeMode.CenterImage)
                        fileStr.Close()
                        Exit Sub
                    Else
                        uMsgE("Image doesn't exist")
                    End If
                End If
            Next
            pbCertificate.Image = Nothing
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a new member. Nothing changes if the picker returns -1. The form is reset before
    ''' loading, because refreshForm clears the grid and memberId.
    ''' </summary>
    Private Sub btnPopupName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopupName.Click
        Try
            selectMember()
            If gSelectReturnId <> -1 Then
                refreshForm()
                getMemberDetails(gSelectReturnId)
            End If
            Me.Cursor = Cursors.Default
            ddlCertificate.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Once validation passes, the chosen file is previewed and recorded in the grid for the
    ''' selected certificate and page. Any failure, including an image that cannot be loaded, is
    ''' reported only as an invalid image.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try
            If isValidBrowse() Then
                Using imgDialog As New OpenFileDialog
                    With imgDialog
                        .CheckFileExists = True
                        .ShowReadOnly = False
                        .Filter = "All Files |*.*| bitmap Files(*)| *.bmp;*.gif;*.jpg"
                        ' Index 2 preselects the second filter, the bitmap, gif and jpg one.
                        .FilterIndex = 2

                        If .ShowDialog() = DialogResult.OK Then
                            mdlTextbox.AutosizeImage(.FileName, pbCertificate, PictureBoxSizeMode.CenterImage)
                            addToGrid(.FileName)
                            ddlPageNo.Focus()
                            removeSelection()
                        End If
                    End With
                End Using
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            uMsgE("Invalid image")
        End Try
    End Sub

    ''' <summary>
    ''' Moves back one page. Nothing happens on the first page or with no page selected.
    ''' </summary>
    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        Try
            If ddlPageNo.SelectedIndex <> -1 And ddlPageNo.SelectedIndex <> 0 Then
                ddlPageNo.SelectedIndex = ddlPageNo.SelectedIndex - 1
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' With items present and nothing selected, this moves to the first page. With no items, both
    ''' sides are -1, so nothing happens.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        Try
            If ddlPageNo.SelectedIndex <> ddlPageNo.Items.Count - 1 Then
                ddlPageNo.SelectedIndex = ddlPageNo.SelectedIndex + 1
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dgvCertificate_Leave(sender As Object, e As EventArgs) Handles dgvCertificate.Leave
        Try
            removeSelection()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Delete on a filled row asks for confirmation. If the key is not suppressed, the grid then
    ''' removes the row itself, because AllowUserToDeleteRows is set. Delete on a blank row is
    ''' swallowed. Enter is always swallowed.
    ''' </summary>
    Private Sub dgvCertificate_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvCertificate.KeyDown
        Try
            If e.KeyValue = Keys.Delete Then
                If String.IsNullOrWhiteSpace(dgvCertificate.Item(cxCertificateId, dgvCertificate.CurrentRow.Index).Value) Then
                    e.SuppressKeyPress = True
                ElseIf uMsgBoxDelete(cnstFormCaption, "selected record from grid") Then

                    ' A padding row is added first when the grid holds exactly the minimum, so the
                    ' grid still has 15 rows after the delete.
                    If dgvCertificate.RowCount = cnstGridMinRows Then
                        dgvCertificate.Rows.Add()
                    End If
                    pbCertificate.Image = Nothing
                Else
                    e.SuppressKeyPress = True
                End If
            End If
            If e.KeyValue = Keys.Enter Then
                e.SuppressKeyPress = True
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a filled row loads its certificate and page into the combos, and the page change
    ''' shows its image. Clicking a blank row clears the editing controls.
    ''' </summary>
    Private Sub dgvCertificate_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCertificate.SelectionChanged
        Try
            If flag = 0 AndAlso Not IsNothing(dgvCertificate.Item(cxCertificateId, dgvCertificate.CurrentRow.Index).Value) Then

                If Not String.IsNullOrWhiteSpace(dgvCertificate.Item(cxCertificateId, dgvCertificate.CurrentRow.Index).Value) Then
                    ddlCertificate.SelectedValue = dgvCertificate.Item(cxCertificateId, dgvCertificate.CurrentRow.Index).Value
                    ' Clearing the index first makes the next assignment always a change. The
                    ' preview therefore reloads even if the same page was already selected.
                    ddlPageNo.SelectedIndex = -1
                    ' Subtracting 1 turns the page number into the combo index, because the list
                    ' starts at page 1.
                    ddlPageNo.SelectedIndex = dgvCertificate.Item(cxPages, dgvCertificate.CurrentRow.Index).Value - 1
                Else
                    ddlCertificate.SelectedIndex = -1
                    ddlPageNo.SelectedIndex = -1
                    txtTotPages.Clear()
                    pbCertificate.Image = Nothing
                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Runs save in a new transaction and resets the form after the commit. On any failure the
    ''' transaction is rolled back and the error is reported as a missing image. The page and
    ''' certificate named are the last ones save reached.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim sqlTran As SqlTransaction
        Dim sqlTranExist As Boolean
        Try
            If isValidSave() Then
                sqlTran = conMember.BeginTransaction()
                sqlTranExist = True

                save(sqlTran)
                sqlTran.Commit()
                sqlTranExist = False
                refreshForm()
                Me.Cursor = Cursors.Default
            End If
            btnPopupName.Focus()
        Catch ex As Exception
            If sqlTranExist Then
                sqlTran.Rollback()
                errorTrap("Image in Page No." & pagNo & " of " & certName & " doesn't exists. Path:-" & ex.Message, "Item")
                Me.Cursor = Cursors.Default
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Same as picking a member, but limited to members with certificates and forced into edit
    ''' mode.
    ''' </summary>
    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Try
            editMember()
            If gSelectReturnId <> -1 Then
                refreshForm()
                getMemberDetails(gSelectReturnId)
                editMode = changeMode(Me, cnstFormCaption, True)
            End If
            btnPopupName.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
            btnPopupName.Focus()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' After confirmation, deletes all of the loaded member's certificate records and image files
    ''' in one transaction, then resets the form.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim sqlTran As SqlTransaction
        Dim sqlTranExist As Boolean
        Try
            If isValidDelete() AndAlso uMsgBoxDelete(cnstFormCaption, "all certificate details of member ' " & txtName.Text & " '") Then
                sqlTran = conMember.BeginTransaction()
                sqlTranExist = True

                deleteCertificateDetails(sqlTran)
                sqlTran.Commit()
                refreshForm()
            End If
            btnPopupName.Focus()
        Catch ex As Exception
            If sqlTranExist Then
                sqlTran.Rollback()
            End If
            Me.Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Passes key presses to the shared helper that moves focus between controls.
    ''' </summary>
    Private Sub frmCertificate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub


    ''' <summary>
    ''' F12 on the certificate combo opens frmCertificats after setting gMasterForm. Errors here are
    ''' ignored.
    ''' </summary>
    Private Sub ddlCertificate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ddlCertificate.KeyDown
        Try
            If e.KeyValue = Keys.F12 Then
                gMasterForm = 17
                frmCertificats.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " implementation of Observer "
    ''' <summary>
    ''' Called through IObserver when other forms broadcast a change. It passes the message to
    ''' initCombo, which refills the certificate list when the message is "&lt;CERTIFICATE&gt;" or
    ''' empty.
    ''' </summary>
    Sub update(wMsg As String, wParam As String, lParam As String, sendby As String) Implements IObserver.update
        initCombo(wMsg)
    End Sub
#End Region
End Class
