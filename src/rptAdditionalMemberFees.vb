' Filters and prints a report of additional member fees using three combos: fees category,
' installment and fees. Each combo's list starts with an All row (-9999) and a Custom row (-9998).
' Picking Custom opens a checklist panel, and OK stores the checked ids as an IN condition in
' dsCustom, one row per combo. viewReport joins those conditions with the plain equality filters
' into one query whose rows feed a local .rdlc report. The fields flagload and chkLod are switched
' between 0 and 1 around changes made by code, so the selection and Select All handlers can tell
' code from the user.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.Strings


Public Class rptAdditionalMemberFees
    Implements IObserver
    ''' <summary>
    ''' Folder holding the .rdlc file. It is set in Load after init, and viewReport depends on it.
    ''' </summary>
    Dim reportPath As String
    ''' <summary>
    ''' 1 once Load has finished. While it is 0, the category and fees selection handlers and OK
    ''' skip their custom-list work.
    ''' </summary>
    Dim flagload As Integer
    ''' <summary>
    ''' Table 0 has one row per combo that is in Custom mode: Name is the key from clscustomarray,
    ''' Condition is the "Name IN(...)" text, and Id is the comma-joined id list.
    ''' </summary>
    Dim dsCustom As New DataSet
    ''' <summary>
    ''' Starts with room for 51 ids (0 to 50). customOKk writes by position and enlarges it when
    ''' the list has more items than that.
    ''' </summary>
    Dim strarray(50) As Integer
    ''' <summary>
    ''' Number of checked ids that customOKk wrote into strarray. customAdd and btnCustomOK read it
    ''' afterwards.
    ''' </summary>
    Dim index As Integer
    ''' <summary>
    ''' Ids split from a stored Id text, used by listCheck to tick the matching items again.
    ''' </summary>
    Dim arrayId As Array
    ''' <summary>
    ''' Key of the list the panel is editing, compared by OK and Cancel.
    ''' </summary>
    Dim cmbString As String
    ''' <summary>
    ''' Supplies the Name keys (FeesCategory, Installment, Fees) under which custom lists are
    ''' stored.
    ''' </summary>
    Dim clscustomarray As New clsCustomArray
    ''' <summary>
    ''' 1 while code changes chkCustomSelectAll, so its handler leaves the item checks alone.
    ''' </summary>
    Dim chkLod As Integer
    ''' <summary>
    ''' The combo that last opened or changed the panel. OK and Cancel reset and focus it.
    ''' </summary>
    Dim ctrl As ComboBox

#Region " Form Specific "

    ''' <summary>
    ''' Order matters: dsCustom's table must exist and the list columns must be set before
    ''' refreshForm clears rows and the combos are filled. flagload is still 0 here, so only the
    ''' installment handler acts on the initial selections.
    ''' </summary>
    Private Sub init()
        Call mdlForm.showTitleIcon(Me)
        Call customok()
        Call listLoad()
        Call initCombo()
        Call refreshForm()
    End Sub

    ''' <summary>
    ''' Puts every combo back to All and drops every stored custom list, so the next report is
    ''' unfiltered.
    ''' </summary>
    Private Sub refreshForm()
        cmbFeesCategory.Focus()
        cboInstallment.SelectedValue = -9999L
        cmbFeesCategory.SelectedValue = -9999L
        ddlFees.SelectedValue = -9999L
        dsCustom.Tables(0).Rows.Clear()
        If Not IsNothing(arrayId) Then Call Array.Clear(arrayId, 0, arrayId.Length)
        chkCustomSelectAll.Checked = False
        rvAdditional.Clear()
    End Sub

    Public Sub initCombo(Optional ByVal wMsg As String = "")
        Dim lngCV As Long
        Dim savedFlag As Integer = flagload

        ' Preserves the selection across a refill. If the old value is gone, SelectedValue is
        ' Nothing and the combo falls back to All. flagload is 0 meanwhile, so the selection
        ' handlers keep a stored custom list.
        flagload = 0
        If wMsg = "<FEESCATEGORY>" Or wMsg = "" Then
            lngCV = cmbFeesCategory.SelectedValue
            Call ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", cmbFeesCategory, conMember, True, True, False, False, "''", "Asc")
            cmbFeesCategory.SelectedValue = lngCV
            If cmbFeesCategory.SelectedValue = Nothing Then cmbFeesCategory.SelectedValue = -9999L
        End If

        If wMsg = "<Installment>" Or wMsg = "" Then
            lngCV = cboInstallment.SelectedValue
            Call ucbofillinstallment("InstallmentId", "InstallmentName", "Installment", cboInstallment, conMember, True, True, False, False, "SlNo", "Asc")
            ' Before the first fill nothing is selected yet (0), and no installment has that id.
            If lngCV <> 0 Then cboInstallment.SelectedValue = lngCV
            If cboInstallment.SelectedValue = Nothing Then cboInstallment.SelectedValue = -9999L
        End If

        If wMsg = "<FEES>" Or wMsg = "" Or wMsg = "<MemberFeesSchedule>" Then
            lngCV = ddlFees.SelectedValue
            Call ucbofillAdvanced("FeesId", "FeesName", "Fees  WHERE FeesId IN (SELECT FeesId FROM MemberFeesAdditional)", ddlFees, conMember, True, True, False, False, "''", "Asc")
            ddlFees.SelectedValue = lngCV
            If ddlFees.SelectedValue = Nothing Then ddlFees.SelectedValue = -9999L
        End If
        flagload = savedFlag
    End Sub

    Private Sub ucbofillinstallment(ByVal strBoundColumn As String, _
                           ByVal strlistField As String, _
                           ByVal strTable As String, _
                           ByVal cbo As ComboBox, _
                           ByVal conStr As SqlConnection, _
                           Optional ByVal isAddAll As Boolean = False, _
                           Optional ByVal isAddCustom As Boolean = False, _
                           Optional ByVal isAddBlank As Boolean = False, _
                           Optional ByVal isAddNonBlank As Boolean = False, _
                           Optional ByVal SortOrderField As String = "''", _
                           Optional ByVal SortType As String = "Asc")

        Dim sql As String
        Dim sqlC As SqlCommand
        Dim sqla As SqlDataAdapter
        Dim dsQuery As DataSet
        Dim dvQuery As DataView

        ' Each real row gets SortOrder -1 and each special row gets its own negative id as
        ' SortOrder. With All and Custom added, ORDER BY SortOrder gives All (-9999), Custom
        ' (-9998) and then the table rows. listCheck relies on that by skipping the first two
        ' items.
        sql = "SELECT " & strCSV(strBoundColumn, strlistField) & " ,-1 AS SortOrder ," & SortOrderField & " as dataSortOrderField FROM " & strTable

        If isAddAll Then
            sql = "SELECT -9999 AS Id, Description AS DDD, -9999 AS SortOrder ,'-9999' as dataSortOrderField FROM Alls " & " UNION ALL " & sql
        End If

        If isAddCustom Then

            sql = "SELECT -9998 AS Id,'(Custom...)' AS DDD, -9998 AS SortOrder,-9998 as dataSortOrderField FROM Alls " & " UNION ALL " & sql
        End If

        If isAddBlank Then

            sql = "SELECT -9997 AS Id,'(Blanks)' AS DDD, -9997 AS SortOrder,'-9997' as dataSortOrderField FROM Alls " & " UNION ALL " & sql
        End If

        If isAddNonBlank Then

            sql = "SELECT -9996 AS Id,'(NonBlanks)' AS DDD, -9996 AS SortOrder,'-9996' as dataSortOrderField FROM Alls " & " UNION ALL " & sql
        End If

        ' The UNION ALL parts are wrapped in a subquery so that one ORDER BY applies to all of
        ' them.
        sql = "SELECT Id,DDD,SortOrder,dataSortOrderField FROM (" & sql & ") as Qry" & " ORDER BY SortOrder"

        If SortOrderField = "''" Then
            sql = sql & ",2 " & SortType
        Else
            sql = sql & ",dataSortOrderField " & SortType
        End If


        sqlC = New SqlCommand(sql, conStr)
        sqla = New SqlDataAdapter(sqlC)
        dsQuery = New DataSet
        ' Keys as Long: the special rows are selected with Long values (-9999L), and Mono's
        ' SelectedValue finds an item only when the value has the item's own type.
        dsQuery.Tables.Add("Table").Columns.Add("Id", GetType(Long))
        sqla.Fill(dsQuery)

        If SortOrderField = "''" Then
            ' The view sorts again on the client: by SortOrder and then text when no sort field is
            ' given, otherwise by dataSortOrderField alone. When a sort field is given, the
            ' special rows lead only where their negative values sort below the field's values.
            dvQuery = New DataView(dsQuery.Tables(0), "", "SortOrder,DDD", DataViewRowState.OriginalRows)
        Else

            dvQuery = New DataView(dsQuery.Tables(0), "", "dataSortOrderField", DataViewRowState.OriginalRows)
        End If


        cbo.DisplayMember = "DDD"
        cbo.ValueMember = "ID"

        ' ToTable writes the rows in the view's sort order, so the combo shows them in that order.
        cbo.DataSource = dvQuery.ToTable.Copy
    End Sub

    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        ' The combo's coordinates are relative to GroupBox1, so adding GroupBox1's offset places
        ' the panel just under the combo in GroupBox1's parent's coordinates.
        pnlCustom.Location = New Point(cbo.Left + GroupBox1.Left, cbo.Top + cbo.Height + GroupBox1.Top)
        pnlCustom.BringToFront()
    End Sub

    ''' <summary>
    ''' The Id column has width 0, so it is hidden. Each item keeps the id in SubItems(1) and the
    ''' name in SubItems(2).
    ''' </summary>
    Private Sub listLoad()
        lstCustom.Columns.Clear()
        lstCustom.CheckBoxes = True
        lstCustom.Columns.Add("Select", 18)
        lstCustom.Columns.Add("Id", 0)
        lstCustom.Columns.Add("Name", 180)
        lstCustom.GridLines = False
        lstCustom.MultiSelect = False
        lstCustom.FullRowSelect = True
        lstCustom.View = View.Details
        lstCustom.HeaderStyle = ColumnHeaderStyle.None
    End Sub
    ''' <summary>
    ''' Copies the ids of the checked items into strarray from position 0 and leaves the count in
    ''' index. For example, if items with ids 3, 7 and 12 are checked, strarray starts 3, 7, 12 and
    ''' index is 3.
    ''' </summary>
    Private Sub customOKk()
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Call Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items.Item(i).Checked = True Then
                strarray(index) = lstCustom.Items.Item(i).SubItems(1).Text
                index = index + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' dsCustom.Clear empties rows only, and Tables.Add appends another table. Everything else
    ''' reads Tables(0), so this is called once, from init.
    ''' </summary>
    Private Sub customok()
        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub

    ''' <summary>
    ''' btnCustomOK always deletes before it adds, so each Name normally has a single row.
    ''' AcceptChanges commits the deletions so that later row counts see only live rows.
    ''' </summary>
    Private Sub contentDelete(ByVal Name As String)
        For i = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i)("Name") = Name Then
                dsCustom.Tables(0).Rows(i).Delete()
            End If
        Next
        dsCustom.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Joins the first index entries of value. With ids 3, 7 and 12, strid is "3,7,12" and
    ''' Condition is Name followed by " IN(3,7,12) ". The row is appended, so it becomes the last
    ''' row, which btnCustomOK reads for the installment case.
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value() As Integer)
        dsCustom.AcceptChanges()
        Dim strfilter As String
        Dim strid As String
        Dim indexR As Integer
        For i = 0 To index - 1
            If i = 0 Then
                strid = value(i)
            Else
                strid = strid & "," & value(i)
            End If
        Next
        strfilter = Name & " IN(" & strid & ") "
        indexR = dsCustom.Tables(0).Rows.Count
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(indexR)("Name") = Name
        dsCustom.Tables(0).Rows(indexR)("Condition") = strfilter
        dsCustom.Tables(0).Rows(indexR)("Id") = strid
    End Sub


    ''' <summary>
    ''' Loads the panel from the combo's rows, skipping All and Custom at positions 0 and 1. Each
    ''' combo item is a row whose column 0 is the id and column 1 is the text. Clearing arrayId
    ''' first means that when no list is stored for Name, the leftover entries from another combo
    ''' match no item.
    ''' </summary>
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)
        If Not IsNothing(arrayId) Then Call Array.Clear(arrayId, 0, arrayId.Length)
        lstCustom.Items.Clear()
        For cmb = 2 To cbo.Items.Count - 1
            Dim ocmbItem As New ListViewItem
            ocmbItem.SubItems.Add(cbo.Items(cmb)(0))
            ocmbItem.SubItems.Add(cbo.Items(cmb)(1))
            lstCustom.Items.Add(ocmbItem)
        Next


        For rowC = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(rowC)("Name") = Name Then
                arrayId = Split(dsCustom.Tables(0).Rows(rowC)("Id"), ",")
            End If
        Next
        'CHECKING PROCESS

        If Not IsNothing(arrayId) Then
            For arr = 0 To arrayId.Length - 1
                For loop1 = 0 To lstCustom.Items.Count - 1
                    If arrayId(arr) = lstCustom.Items(loop1).SubItems(1).Text Then
                        lstCustom.Items(loop1).Checked = True
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refuses to build the report while the custom panel is open, so a list that is half edited is
    ''' never used.
    ''' </summary>
    Private Function isViewable() As Boolean
        If pnlCustom.Visible = True Then
            Call uMsgE("Click OK Or Cancel")
            btnCustomOK.Focus()
            isViewable = False
        Else
            isViewable = True
        End If
    End Function

    Private Sub viewReport()
        Dim strQuery As String
        Dim strCriteria As String
        Dim strCriteriaFeesCategory As String
        Dim strCriteriaInstallment As String
        Dim strCriteriaFees As String
        Dim rptDataSource As New ReportDataSource
        Dim dsAdditional As New DataSet
        Dim daAdditional As New SqlDataAdapter
        Dim cmdAdditional As New SqlCommand

        ' Starts from "1=1" so that each filter can be appended as " AND ...". A combo set to
        ' Custom adds nothing in the checks below; its stored IN condition is added from dsCustom
        ' further on, and its label stays empty.
        strCriteria = " 1=1"
        strCriteriaFeesCategory = ""
        strCriteriaInstallment = ""
        strCriteriaFees = ""

        If cmbFeesCategory.SelectedValue = -9999L Then
            strCriteriaFeesCategory = "Fees Category : All"
        End If
        If cboInstallment.SelectedValue = -9999L Then
            strCriteriaInstallment = "Installment      : All"
        End If
        If ddlFees.SelectedValue = -9999L Then
            strCriteriaFees = "Fees                : All"
        End If

        If cmbFeesCategory.SelectedValue <> -9999L And cmbFeesCategory.SelectedValue <> -9998L Then
            strCriteria = strCriteria & " AND Member.FeesCategoryId=" & strSQL(cmbFeesCategory.SelectedValue)
            strCriteriaFeesCategory = "Fees Category : " & cmbFeesCategory.Text
        End If
        If cboInstallment.SelectedValue <> -9999L And cboInstallment.SelectedValue <> -9998L Then
            strCriteria = strCriteria & " AND MemberFeesAdditional.InstallmentId=" & strSQL(cboInstallment.SelectedValue)
            strCriteriaInstallment = "Installment      : " & cboInstallment.Text
        End If
        If ddlFees.SelectedValue <> -9999L And ddlFees.SelectedValue <> -9998L Then
            strCriteria = strCriteria & " AND MemberFeesAdditional.FeesId=" & strSQL(ddlFees.SelectedValue)
            strCriteriaFees = "Fees                : " & ddlFees.Text
        End If
        ' Only the category key filters a Member column; any other stored list is applied to
        ' MemberFeesAdditional. For example, category 4 with a custom fees list gives " 1=1 AND
        ' Member.FeesCategoryId=..." followed by " AND MemberFeesAdditional." and the stored
        ' condition.
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i = 0 To dsCustom.Tables(0).Rows.Count - 1
                If dsCustom.Tables(0).Rows(i)("Name") = "FeesCategoryId" Then
                    strCriteria = strCriteria & " AND Member." & dsCustom.Tables(0).Rows(i)(1)
                Else
                    strCriteria = strCriteria & " AND MemberFeesAdditional." & dsCustom.Tables(0).Rows(i)(1)
                End If
            Next
        End If

        strQuery = "SELECT MemberFeesAdditional.MemberId,'SLNo'=0,MemberName,MembershipNo, MemberFeesAdditional.InstallmentId, InstallmentName, MemberFeesAdditional.FeesId, FeesName, Amount, Member.FeesCategoryId, FeesCategory FROM MemberFeesAdditional INNER JOIN Member ON Member.MemberId=MemberFeesAdditional.MemberId LEFT OUTER JOIN Installment ON Installment.InstallmentId=MemberFeesAdditional.InstallmentId LEFT OUTER JOIN Fees ON Fees .FeesId =MemberFeesAdditional.FeesId  LEFT OUTER JOIN FeesCategoryMaster ON FeesCategoryMaster.FeesCategoryId =Member.FeesCategoryId  WHERE " & strCriteria & " ORDER BY MemberName"
        cmdAdditional = New SqlCommand(strQuery, conMember)
        daAdditional = New SqlDataAdapter(cmdAdditional)
        daAdditional.Fill(dsAdditional)

        ' Numbers members, not rows. The rows come sorted by MemberName, and the serial goes up
        ' whenever MemberId differs from the previous row's. MemberIds 5, 5, 9, 2 get SLNo 1, 1,
        ' 2, 3.
        If dsAdditional.Tables(0).Rows.Count > 0 Then

            Dim rowC As Integer
            Dim srlno As Integer = 1
            Dim len As Integer = dsAdditional.Tables(0).Rows.Count - 1 'for read count only one time
            Dim x
            x = dsAdditional.Tables(0).Rows(0)("MemberId")
            dsAdditional.Tables(0).Rows(0)("SLNo") = srlno
            For rowC = 1 To len
                If x <> dsAdditional.Tables(0).Rows(rowC)("MemberId") Then

                    x = dsAdditional.Tables(0).Rows(rowC)("MemberId")
                    srlno = srlno + 1
                Else
                    x = dsAdditional.Tables(0).Rows(rowC)("MemberId")

                End If

                dsAdditional.Tables(0).Rows(rowC)("SLNo") = srlno

            Next rowC


            ' The data source name and the parameter names below must match those defined in
            ' rdlcAdditionalMemberFees.rdlc.
            rptDataSource.Name = "dsAdditionalMemberFees"
            rptDataSource.Value = dsAdditional.Tables(0)
            rvAdditional.LocalReport.DataSources.Clear()
            rvAdditional.LocalReport.ReportPath = reportPath & "rdlcAdditionalMemberFees.rdlc"
            rvAdditional.LocalReport.DataSources.Add(rptDataSource)

            Dim sPhone As String
            ' An empty phone gives an empty parameter instead of a bare "Ph No : " label.
            If gPhone = String.Empty Then
                sPhone = String.Empty
            Else
                sPhone = "Ph No : " & gPhone
            End If

            Dim paramCompany As New ReportParameter("strCompany", gCompanyName)
            Dim paramAddress As New ReportParameter("strAddress", gAddress1)
            Dim paramPhone As New ReportParameter("strPhone", sPhone)
            Dim paramCriteriaFeesCategory As New ReportParameter("strCriteriaFeesCategory", strCriteriaFeesCategory)
            Dim paramCriteriaInstallment As New ReportParameter("strCriteriaInstallment", strCriteriaInstallment)
            Dim paramCriteriaFees As New ReportParameter("strCriteriaFees", strCriteriaFees)
            rvAdditional.LocalReport.SetParameters(New ReportParameter() {paramCompany, paramAddress, paramPhone, paramCriteriaFeesCategory, paramCriteriaInstallment, paramCriteriaFees})
            rvAdditional.RefreshReport()

        Else
            ' When nothing matches, no report is drawn; btnView has already cleared the viewer.
            uMsgE("No Data for Specified Condition")
        End If

    End Sub

#End Region

#Region "Form Control Events"

    ''' <summary>
    ''' flagload becomes 1 only after init, so combo changes made while filling do not open the
    ''' panel or delete stored lists.
    ''' </summary>
    Private Sub rptAdditionalMemberFees_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor = Cursors.WaitCursor
            Call init()
            reportPath = Application.StartupPath + "\\Rdlc\\"
            flagload = 1
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Cursor = Cursors.WaitCursor
            If isViewable() Then
                rvAdditional.Clear()
                Call viewReport()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshForm()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rptAdditionalMemberFees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub
    ''' <summary>
    ''' Observer callback: the message tag picks which combo to refill, and an empty tag refills all
    ''' three.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        Call initCombo(wMsg)
    End Sub
    ''' <summary>
    ''' In Custom mode it loads and shows the checklist and remembers which list it is editing. Any
    ''' other choice drops the stored category list and closes the panel.
    ''' </summary>
    Private Sub cmbFeesCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbFeesCategory.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = cmbFeesCategory
                If cmbFeesCategory.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Call Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.FeesCategory)
                    rvAdditional.Clear()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.FeesCategory, cmbFeesCategory)
                    showSelectCustom(cmbFeesCategory)
                    cmbString = clscustomarray.FeesCategory
                End If
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Narrows the fees combo to fees recorded for the chosen installment, or to all recorded fees
    ''' for All. This runs even while flagload is 0. The fees combo is put back to All after each
    ''' change, since the old fee may not be in the new list.
    ''' </summary>
    Private Sub cboInstallment_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboInstallment.SelectedIndexChanged
        Try
            If cboInstallment.SelectedValue <> -9998L Then
                If cboInstallment.SelectedValue <> -9999L Then
                    Call ucbofillAdvanced("FeesId", "FeesName", "Fees  WHERE FeesId IN (SELECT FeesId FROM MemberFeesAdditional WHERE InstallmentId=" & cboInstallment.SelectedValue & ")", ddlFees, conMember, True, True, False, False, "''", "Asc")
                Else
                    Call ucbofillAdvanced("FeesId", "FeesName", "Fees  WHERE FeesId IN (SELECT FeesId FROM MemberFeesAdditional)", ddlFees, conMember, True, True, False, False, "''", "Asc")
                End If
            End If
            ddlFees.SelectedValue = -9999L

            If flagload = 1 Then
                ' flagload is held at 0 for this block, so any selection handler raised meanwhile
                ' skips its custom-list work, and it is then set back to 1.
                flagload = 0

                ctrl = cboInstallment
                If cboInstallment.SelectedValue = -9998L Then
                    listCheck(clscustomarray.Installment, cboInstallment)
                    showSelectCustom(cboInstallment)
                    cmbString = clscustomarray.Installment
                Else
                    If Not IsNothing(arrayId) Then Call Array.Clear(arrayId, 0, arrayId.Length)
                    pnlCustom.Visible = False
                    contentDelete(clscustomarray.Installment)
                End If
                flagload = 1
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Does the same for the fees combo as the category handler does for categories.
    ''' </summary>
    Private Sub ddlFees_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ddlFees.SelectedIndexChanged
        Try
            If flagload = 1 Then
                ctrl = ddlFees
                If ddlFees.SelectedValue <> -9998L Then
                    If Not IsNothing(arrayId) Then Call Array.Clear(arrayId, 0, arrayId.Length)
                    contentDelete(clscustomarray.Fees)
                    rvAdditional.Clear()
                    pnlCustom.Visible = False
                Else
                    listCheck(clscustomarray.Fees, ddlFees)
                    showSelectCustom(ddlFees)
                    cmbString = clscustomarray.Fees
                End If
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Ticks or unticks every list item, but only when the user changed the box (chkLod is 0).
    ''' </summary>
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked = True Then
                    For loop1 = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items.Item(loop1).Checked = True
                    Next
                Else
                    For loop1 = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items.Item(loop1).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnCustomOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCustomOK.Click
        Try
            ' While flagload is 0 the panel's result is ignored, and only focus returns to the
            ' combo.
            If flagload = 1 Then
                Call customOKk()
                If index > 0 Then
                    If cmbString = clscustomarray.Installment Then
                        contentDelete(clscustomarray.Installment)
                        customAdd(clscustomarray.Installment, strarray)
                        ' Reuses the installment condition just appended (the last dsCustom row)
                        ' inside the subquery, so the fees combo lists only fees found in the
                        ' chosen installments.
                        Call ucbofillAdvanced("FeesId", "FeesName", "Fees  WHERE FeesId IN (SELECT FeesId FROM MemberFeesAdditional WHERE " & dsCustom.Tables(0).Rows(dsCustom.Tables(0).Rows.Count - 1)("Condition") & ")", ddlFees, conMember, True, True, False, False, "''", "Asc")
                        ddlFees.SelectedValue = -9999L
                        ctrl = cboInstallment
                    ElseIf cmbString = clscustomarray.FeesCategory Then
                        contentDelete(clscustomarray.FeesCategory)
                        customAdd(clscustomarray.FeesCategory, strarray)
                    ElseIf cmbString = clscustomarray.Fees Then
                        contentDelete(clscustomarray.Fees)
                        customAdd(clscustomarray.Fees, strarray)
                    End If
                Else
                    ' Nothing checked means no filter, so the combo returns to All.
                    ctrl.SelectedValue = -9999L
                End If
                ' Every item checked is the same as no filter. Setting the combo to All with
                ' flagload at 1 makes its handler delete the list just stored.
                If chkCustomSelectAll.Checked = True Then
                    ctrl.SelectedValue = -9999L
                    chkCustomSelectAll.Checked = False
                End If
                rvAdditional.Clear()
                pnlCustom.Visible = False
            End If
            ctrl.Focus()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' If a list is already stored for this combo, the combo stays at Custom and keeps that list.
    ''' Otherwise the combo goes back to All with flagload at 0. In that case the category and fees
    ''' handlers skip their work, while the installment handler still refills the fees list.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        pnlCustom.Visible = False
        Dim strCount As Integer
        Dim ccount2 As Integer
        For i = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i)(0) = cmbString Then
                ccount2 = 1
            End If
        Next
        If ccount2 = 0 Then
            chkLod = 1
            flagload = 0
            chkCustomSelectAll.Checked = False
            ctrl.SelectedValue = -9999L
            chkLod = 0
            flagload = 1
            For loop1 = 0 To lstCustom.Items.Count - 1
                If lstCustom.Items.Item(loop1).Checked = True Then
                    Exit For
                Else
                    strCount = loop1
                End If
            Next
            If strCount = lstCustom.Items.Count - 1 Then
                ctrl.SelectedValue = -9999L
            End If
            ctrl.Focus()
        End If
        ' Always unticks Select All without clearing the item checks, because chkLod is 1.
        chkLod = 1
        chkCustomSelectAll.Checked = False
        chkLod = 0
        ctrl.Focus()
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's Checked changes, so the item being changed is judged
    ''' by e.NewValue and every other item by its Checked value. Select All is ticked only when
    ''' every item would be checked; otherwise it is unticked, with chkLod at 1.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try

            For loop1 = 0 To lstCustom.Items.Count - 1
                If loop1 = e.Index Then
                    If e.NewValue = CheckState.Unchecked Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        GoTo a1
                    End If
                Else
                    If lstCustom.Items.Item(loop1).Checked = False Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        GoTo a1
                    End If
                End If
            Next
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
a1:
    End Sub

#End Region

    ''' <summary>
    ''' Enter on Custom moves focus into the checklist so ids can be ticked from the keyboard. The
    ''' other two combos handle it the same way.
    ''' </summary>
    Private Sub cmbFeesCategory_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cmbFeesCategory.KeyDown
        If cmbFeesCategory.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub cboInstallment_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles cboInstallment.KeyDown
        If cboInstallment.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            lstCustom.Focus()
        End If
    End Sub

    Private Sub ddlFees_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ddlFees.KeyDown
        If ddlFees.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
            lstCustom.Focus()
        End If
    End Sub
End Class
