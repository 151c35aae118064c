''' <summary>
''' A Windows Forms report screen that lists members' fee additions and reductions, optionally
''' filtered by fees category, installment and fee, and renders them in a local RDLC report. On
''' load, the three combos are filled from FeesSchedule joins, the hidden-header checkbox list is
''' set up, and the selections are reset; only then is cmbLoad set to 1. The category combo narrows
''' the installment combo, and the installment combo narrows the fees combo. Any selection change
''' clears the viewer. The View button builds the filtered query, numbers the rows per member, and
''' binds them with company header parameters; observer updates refill the combos.
''' </summary>
Public Class rptFessAddorLess
    Implements IObserver
    Dim strSelFeesCtgy, strSelFees, strSelInst As String
    Dim index As Integer
    Dim cmbString As String
    Dim clsCustomArray As New clsCustomArray()
    Private ctrl As ComboBox
    ''' <summary>
    ''' Stays 0 while the form loads, so the SelectedIndexChanged handlers skip the cascading
    ''' refills that fire as the combos are first filled; the Load handler sets it to 1 afterwards.
    ''' </summary>
    Dim cmbLoad As Int32
    ''' <summary>
    ''' Folder holding the .rdlc file. It is set in the Load handler after init, and viewReport
    ''' appends the file name to it.
    ''' </summary>
    Dim reportPath As String
#Region "Private Sub"
    Private Sub init()
        initForm()
    End Sub
    ''' <summary>
    ''' The combos must be filled before refreshFrm sets their SelectedValue back to -9999.
    ''' </summary>
    Private Sub initForm()
        initCombo()
        listLod()
        refreshFrm()
        showTitleIcon(Me)
    End Sub
    ''' <summary>
    ''' Puts every combo back on -9999, which the filters treat as no selection, clears the viewer
    ''' and the stored selection strings, and moves focus to the category combo.
    ''' </summary>
    Private Sub refreshFrm()
        cboFees.SelectedValue = CLng(-9999)
        cboFeesCategory.SelectedValue = CLng(-9999)
        cboInstallment.SelectedValue = CLng(-9999)
        rvFeeAddOrLess.Clear()
        strSelFees = ""
        strSelFeesCtgy = ""
        strSelInst = ""
        cboFeesCategory.Focus()
    End Sub
    ''' <summary>
    ''' Sets up a checkbox list with a zero-width Id column, so only the checkbox and the name are
    ''' visible.
    ''' </summary>
    Private Sub listLod()
        lstCustom.Columns.Clear()
        lstCustom.CheckBoxes = True
        lstCustom.Columns.Add("Select", 18)
        lstCustom.Columns.Add("Id", 0)
        lstCustom.Columns.Add("Name", 155)
        lstCustom.GridLines = True
        lstCustom.MultiSelect = False
        lstCustom.FullRowSelect = True
        lstCustom.View = View.Details
        lstCustom.HeaderStyle = ColumnHeaderStyle.None
    End Sub
    ''' <summary>
    ''' Fills each combo with only the categories, installments and fees that appear in
    ''' FeesSchedule, without the narrowing the selection handlers apply.
    ''' </summary>
    Private Sub initCombo()
        ucbofillAdvanced("DISTINCT FS.FeesCategoryId", "FeesCategory", "FeesSchedule AS FS INNER JOIN FeesCategoryMaster AS FC ON FC.FeesCategoryId=FS.FeesCategoryId", cboFeesCategory, conMember, True, False, False, False, "''", "Asc")
        ucbofillAdvanced("DISTINCT FS.InstallmentId", "InstallmentName", "FeesSchedule AS FS INNER JOIN Installment AS I ON FS.InstallmentId=I.InstallmentId", cboInstallment, conMember, True, False, False, False, "''", "Asc")
        ucbofillAdvanced("DISTINCT FS.FeesId", "FeesName", "FeesSchedule AS FS INNER JOIN Fees AS F ON FS.FeesId=F.FeesId", cboFees, conMember, True, False, False, False, "''", "Asc")
    End Sub
    ''' <summary>
    ''' Company name, address lines and phone are read through getRegistry and passed to the report
    ''' as header parameters.
    ''' </summary>
    Private Sub viewReport()
        Dim dataSource As New Microsoft.Reporting.WinForms.ReportDataSource
        Dim dsReport As New DataSet
        Dim adpReport As New SqlClient.SqlDataAdapter
        Dim cmdReport As New SqlClient.SqlCommand
        Dim whereCondRpt As String = " WHERE 1=1"
        Dim cmpny As String = ""
        Dim adr As String = " "
        Dim adr2 As String = " "
        Dim adr3 As String = " "
        Dim adr4 As String = " "
        Dim wAddr As String = ""
        Dim phone As String = ""

        cmpny = getRegistry("COMPANYNAME")
        adr = getRegistry("ADDRESS")
        adr2 = getRegistry("ADDRESS2")
        adr3 = getRegistry("ADDRESS3")
        adr4 = getRegistry("ADDRESS4")
        phone = getRegistry("PHONE")

        ' Each combo adds a condition only when its value is not -9999; the base " WHERE 1=1" lets
        ' every condition start with AND.
        If cboFeesCategory.SelectedValue <> CLng(-9999) Then
            whereCondRpt &= " AND FC.FeesCategoryId=" & CLng(cboFeesCategory.SelectedValue)
        End If

        If cboInstallment.SelectedValue <> CLng(-9999) Then whereCondRpt &= " AND I.InstallmentId=" & CLng(cboInstallment.SelectedValue)
        If cboFees.SelectedValue <> CLng(-9999) Then whereCondRpt &= " AND F.FeesId=" & CLng(cboFees.SelectedValue)

        ' A percentage takes precedence over a flat amount. For example, a schedule amount of 1000
        ' with AmountPer 10 gives Amount 1100 and AmtAddOrLess 100. With no percentage and an MFA
        ' amount of -50, it gives 950 and -50. When both are null, both columns are 0.
        Dim strqry As String = "SELECT MFA.MemberId,MemberName,MembershipNo,FeesCategory,InstallmentName,FeesName,FS.Amount AS ActualAmount," _
                                        & " CASE WHEN AmountPer IS NOT NULL THEN FS.Amount + FS.Amount * (AmountPer /100) ELSE  CASE WHEN MFA.Amount IS NOT NULL THEN FS.Amount + MFA.Amount ELSE 0 END END AS Amount, " _
                                        & " CASE WHEN AmountPer IS NOT NULL THEN  FS.Amount * (AmountPer /100) ELSE  CASE WHEN MFA.Amount IS NOT NULL THEN MFA.Amount ELSE 0 END END AS AmtAddOrLess FROM MemberFeesAddorLess AS MFA INNER JOIN Installment AS I ON MFA.InstallmentId= I.InstallmentId" _
                                        & " INNER JOIN Fees AS F ON F.FeesId=MFA.FeesId INNER JOIN Member AS M ON M.MemberId=MFA.MemberId INNER JOIN FeesCategoryMaster AS FC ON FC.FeesCategoryId= M.FeesCategoryId" _
                                        & " INNER JOIN FeesSchedule AS FS ON FS.FeesCategoryId=M.FeesCategoryId AND FS.InstallmentId=MFA.InstallmentId AND FS.FeesId=MFA.FeesId " _
                                        & whereCondRpt & " ORDER BY MemberName"

        Dim slNo As Integer
        Dim curMemberId As Integer
        dsReport = getDataSet(strqry, Nothing, Nothing)

        ' Rows that share a MemberId with the row just before them get the same serial number.
        ' Since the query sorts by name, MemberIds 7, 7, 3 yield SlNo 1, 1, 2.
        dsReport.Tables(0).Columns.Add("SlNo")
        For I As Integer = 0 To dsReport.Tables(0).Rows.Count - 1
            If dsReport.Tables(0).Rows(I).Item("MemberId") = curMemberId Then
                dsReport.Tables(0).Rows(I).Item("SlNo") = slNo
            Else
                slNo = slNo + 1
                dsReport.Tables(0).Rows(I).Item("SlNo") = slNo
                curMemberId = dsReport.Tables(0).Rows(I).Item("MemberId")
            End If
        Next I

        If dsReport.Tables(0).Rows.Count > 0 Then
            ' Clearing the data sources before adding keeps repeated View clicks from stacking
            ' duplicate sources.
            dataSource.Name = "dsFeesAddOrLess" ' Name of the dataSourece must be the same as in dataSource.
            dataSource.Value = dsReport.Tables(0) ' Assign datasource.
            rvFeeAddOrLess.LocalReport.DataSources.Clear()
            rvFeeAddOrLess.LocalReport.ReportPath = reportPath & "rdlcFeesAddOrLess.rdlc"
            rvFeeAddOrLess.LocalReport.DataSources.Add(dataSource)

            ' Each non-empty address part is joined with a leading space, and a trailing space is
            ' added if anything was joined. For example, "A", "", "C", "" gives " A C ".
            If adr <> "" Then wAddr = wAddr + " " + adr
            If adr2 <> "" Then wAddr = wAddr + " " + adr2
            If adr3 <> "" Then wAddr = wAddr + " " + adr3
            If adr4 <> "" Then wAddr = wAddr + " " + adr4
            If wAddr <> "" Then wAddr = wAddr + " "

            Dim paramCompany As New Microsoft.Reporting.WinForms.ReportParameter("strCompany", cmpny)
            Dim paramAddress As New Microsoft.Reporting.WinForms.ReportParameter("strAddress", wAddr)
            Dim paramPhone As New Microsoft.Reporting.WinForms.ReportParameter("strPhone", phone)

            ' Setting all three parameters in one call must happen after ReportPath is set,
            ' because the parameter names are resolved against that report definition.
            rvFeeAddOrLess.LocalReport.SetParameters(New Microsoft.Reporting.WinForms.ReportParameter() {paramCompany, paramAddress, paramPhone})

            rvFeeAddOrLess.RefreshReport()
        Else
            ' An empty result leaves the viewer cleared, shows a message and returns focus to the
            ' first filter.
            rvFeeAddOrLess.Clear()
            uMsgE("No data in the specified condition ")
            cboFeesCategory.Focus()
        End If
    End Sub

#End Region
#Region "Loads & Unloads"
    Private Sub rptFessAddorLess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            ' Enabled only after init, so the selection events raised during the initial fill and
            ' reset are ignored.
            cmbLoad = 1
            reportPath = Application.StartupPath & "\\Rdlc\\"
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region

#Region "Control"
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            viewReport()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Choosing a category limits the installment combo to that category's scheduled installments.
    ''' Choosing -9999 restores the full list.
    ''' </summary>
    Private Sub cboFeesCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFeesCategory.SelectedIndexChanged
        Try
            If cmbLoad = 1 Then
                rvFeeAddOrLess.Clear()
                If cboFeesCategory.SelectedValue <> CLng(-9999) Then
                    Dim wstr As String = ""
                    wstr = "FeesSchedule AS FS INNER JOIN Installment AS I ON FS.InstallmentId=I.InstallmentId " _
                          & " WHERE FeesCategoryId=" & CLng(cboFeesCategory.SelectedValue)
                    ucbofillAdvanced("DISTINCT FS.InstallmentId", "InstallmentName", wstr, cboInstallment, conMember, True, False, False, False, "''", "Asc")
                Else
                    ucbofillAdvanced("DISTINCT FS.InstallmentId", "InstallmentName", "FeesSchedule AS FS INNER JOIN Installment AS I ON FS.InstallmentId=I.InstallmentId", cboInstallment, conMember, True, False, False, False, "''", "Asc")
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' The category condition is built ending in " AND" so it can sit directly before the
    ''' installment condition. With no category, the WHERE holds only the installment test.
    ''' </summary>
    Private Sub cboInstallment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstallment.SelectedIndexChanged
        Try
            If cmbLoad = 1 Then
                ctrl = cboInstallment
                rvFeeAddOrLess.Clear()
                Dim whstr As String
                Dim Where As String = ""
                If cboInstallment.SelectedValue <> CLng(-9999) Then
                    If cboFeesCategory.SelectedValue <> CLng(-9999) Then
                        Where = "FeesCategoryId=" & CLng(cboFeesCategory.SelectedValue) & " AND"
                    End If
                    whstr = "FeesSchedule AS FS INNER JOIN Fees AS F ON FS.FeesId=F.FeesId" _
                            & " WHERE " & Where & " FS.InstallmentId=" & CLng(cboInstallment.SelectedValue)
                    ucbofillAdvanced("DISTINCT FS.FeesId", "FeesName", whstr, cboFees, conMember, True, False, False, False, "''", "Asc")
                Else
                    ucbofillAdvanced("DISTINCT FS.FeesId", "FeesName", "FeesSchedule AS FS INNER JOIN Fees AS F ON FS.FeesId=F.FeesId", cboFees, conMember, True, False, False, False, "''", "Asc")
                End If
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub rptFessAddorLess_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        nextControlOnKeyDown(e, Me)
    End Sub
    ''' <summary>
    ''' Any change of fee makes the displayed report stale, so the viewer is cleared.
    ''' </summary>
    Private Sub cboFees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFees.SelectedIndexChanged
        rvFeeAddOrLess.Clear()
    End Sub
#End Region

    ''' <summary>
    ''' All observer notifications, whatever their message or parameters, simply reload the three
    ''' combos from the database.
    ''' </summary>
    Public Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        initCombo()
    End Sub
End Class
