' Builds a member fees due-list report in a ReportViewer, laid out either by installment or by
' fee. The View button first runs viewDetails, which picks members by fees category and
' termination status. It keeps those whose rows from SP_FEES_MEMBERFEES match the chosen fee and
' installment, and it loads the installments up to the chosen one. Then viewInstallmentDetails or
' viewFeesDetails, chosen by chkFees, expands each member into fee rows, adds per-member,
' per-installment and grand totals, and binds the result to an rdlc file, with getrdlcDetails
' supplying header text and visibility flags. The fields dtTemp, dtInstallmentName and strTotal
' carry data between these steps, so the calls must run in that order, and any change to a
' selection hides the report.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Linq
Imports Microsoft.Reporting.WinForms

Public Class frmDueListDetails

#Region "Constants - Grid Column Index"
    Const cxMemberId As Byte = 0
    Const cxFeesCategoryId As Byte = 1
    Const cxSlNo As Byte = 2
    Const cxName As Byte = 3
    Const cxMembershipNo As Byte = 4
    Const cxInfo4 As Byte = 5
    Const cxInfo5 As Byte = 6
    Const cxInfo6 As Byte = 7
    Const cnstGridMinRows As Byte = 25
#End Region

    ''' <summary>
    ''' Shared command object. Every stored-procedure call replaces it with a new SqlCommand, so the
    ''' parameters added for one member are never carried into the next call.
    ''' </summary>
    Dim cmd As New SqlCommand
    ''' <summary>
    ''' After viewDetails this holds one row per member that passed the filters, with the seven
    ''' columns of the member query. The report builders add an slNo column to it, and
    ''' viewInstallmentDetails replaces it with its expanded table. The selection handlers clear it.
    ''' </summary>
    Public dtTemp As New DataTable
    Public strInstallment As String
    Public strFeesCategory As String

    Private rowCount As Integer
    Dim dtInstallmentAmt As DataTable = New DataTable
    ''' <summary>
    ''' Installments up to the selected one, ordered by SlNo, with SlNo exposed as InstOrder.
    ''' viewDetails builds it, and both report builders read it.
    ''' </summary>
    Public dtInstallmentName As DataTable = New DataTable
    Public selectFees As Long
    ''' <summary>
    ''' Copied from the registry values in initFormCaption. getrdlcDetails turns each one into a
    ''' "YES"/"NO" visibility parameter.
    ''' </summary>
    Public showCap4 As Boolean
    Public showCap5 As Boolean
    Public showCap6 As Boolean
    Public cap4 As String
    Public cap5 As String
    Public cap6 As String
    ''' <summary>
    ''' Grand total text passed to the report as strGrandTotal. It is assigned only inside the
    ''' totalling loops, so a run with no total rows leaves the previous value in place.
    ''' </summary>
    Public strTotal As String
    Dim dtFees As New DataTable
    Dim ary As New ArrayList
    Public strCheck As Boolean
    Public strInstallmentStatus As String
    ''' <summary>
    ''' Folder that holds the rdlc files. btnView_Click sets it before either report builder runs.
    ''' </summary>
    Dim reportPath As String

    '***************************************************
    'Procedure  : Form initialization
    'Purpose    : 
    'Arguments  : NIL
    'Return     : NIL
    'Date       : 18/11/2019
    'Modified   :
    '***************************************************

    Private Sub init()

        ' Captions are read first so the fields are set before anything else. refreshForm then
        ' fills the combos and resets the report area.
        initFormCaption()
        initForm()
        refreshForm()

    End Sub

    '***************************************************
    'Procedure  : initFormCaption
    'Purpose    : Form caption initialize
    'Arguments  : NIL
    'Return     : NIL
    'Date       : 18/11/2019
    'Modified   :
    '***************************************************

    Private Sub initFormCaption()

        'Get the Caption from Registry
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")

        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")

        ' In Visual Basic, comparing a string to Nothing with = is also True for an empty string.
        ' So a registry value that is missing or blank falls back to the default label, and the
        ' report never receives an empty caption.
        If gInfo4Caption = Nothing Then
            gInfo4Caption = "Information4"
        End If
        If gInfo5Caption = Nothing Then
            gInfo5Caption = "Information5"
        End If
        If gInfo6Caption = Nothing Then
            gInfo6Caption = "Information6"
        End If
        cap4 = gInfo4Caption
        cap5 = gInfo5Caption
        cap6 = gInfo6Caption
        ' The show flags are copied into public fields here. getrdlcDetails therefore uses the
        ' values captured by the most recent initFormCaption call, which btnView_Click repeats
        ' before every view.
        showCap4 = gShowInfo4
        showCap5 = gShowInfo5
        showCap6 = gShowInfo6

    End Sub

    '***************************************************
    'Procedure  : initform
    'Purpose    : 
    'Arguments  : NIL
    'Return     : NIL
    'Date       : 18/11/2019
    'Modified   :
    '***************************************************
    Private Sub initForm()

        showTitleIcon(Me)

    End Sub

    '***************************************************
    'Procedure  : refreshform
    'Purpose    : 
    'Arguments  : NIL
    'Return     : NIL
    'Date       : 18/11/2019
    'Modified   :
    '***************************************************
    Private Sub refreshForm()

        ' Refilling the combos resets every selection. The SelectedIndexChanged handlers only
        ' react when their own control is active, so this refill does not trigger their clearing
        ' logic.
        Call initCombo()
        ' Setting Checked here while another control is active does not clear dtTemp, because
        ' chkFees_CheckedChanged checks ActiveControl.
        chkFees.Checked = False

        rptViewerDueListDetail.Clear()
        Me.rptViewerDueListDetail.Visible = False

        ' chkFees has just been set to False, so the regular-font branch is the one taken on every
        ' refresh.
        If (chkFees.Checked = True) Then
            chkFees.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Bold)
        Else
            chkFees.Font = New Font("Microsoft Sans Serif", 9.25, FontStyle.Regular)
        End If

        ' Restores the sort choice that btnView_Click saved under MEMBERSHIP-SORTBY for this form;
        ' any value other than NUMBER selects sorting by name.
        If getFormOptions("MEMBERSHIP-SORTBY", Me.Name, "") = "NUMBER" Then
            rbtNumber.Checked = True
        Else
            rbtName.Checked = True
        End If

    End Sub
    Private Sub initCombo()

        ' Fills the three selection lists. The rest of the form treats a SelectedValue of -9999 as
        ' "ALL", as shown by the criteria text built in getrdlcDetails.
        Call ucboFillBySort("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", ddlFeesCategory, conMember, True, True, "1", "")
        Call ucboFillBySort("SlNo", "InstallmentName", "Installment", ddlInstallment, conMember, True, True, 2, "SlNo")
        Call ucboFillBySort("FeesId", "FeesName", "Fees", ddlFees, conMember, True, True, 2, "SlNo")

    End Sub
    ''' <summary>
    ''' Builds dtTemp, the list of members to report, and dtInstallmentName, the installments to
    ''' report on. A member is kept only when SP_FEES_MEMBERFEES returns rows for it that satisfy
    ''' the fee and installment filters. The stored-procedure rows are used here only for that test
    ''' and are fetched again by the report builders.
    ''' </summary>
    Private Sub viewDetails()
        Dim da As New SqlDataAdapter
        Dim MembersTable, MembersFees As New DataTable
        Dim strSQL As String
        strSQL = " SELECT MemberId,MemberName,FeesCategoryId,MembershipNo,Information4,Information5,Information6 FROM Member " & _
            " WHERE 1=1 "
        ' The category filter is applied only when a specific category is chosen. CLng forces the
        ' selected value into a number before it is joined into the SQL text.
        If ddlFeesCategory.SelectedValue <> -9999 Then
            strSQL = strSQL & " AND FeesCategoryId=" & CLng(Me.ddlFeesCategory.SelectedValue)
        End If
        If chkAvoidTerminatedMember.Checked = True Then
            ' A member counts as terminated when either DOR or ReleavingReasonId is set, so this
            ' keeps only members with both columns NULL.
            strSQL = strSQL & " AND (DOR IS  NULL And ReleavingReasonId IS  NULL)"
        End If

        '*** Sort Order of Data
        If rbtName.Checked = True Then
            strSQL = strSQL & " ORDER BY MemberName"
        Else
            ' Numeric membership numbers are left-padded with zeros to 100 characters so that text
            ' ordering matches numeric ordering. For example, "9" becomes 99 zeros plus "9" and
            ' sorts before "10", which becomes 98 zeros plus "10". Non-numeric values sort as they
            ' are.
            strSQL = strSQL & " ORDER BY ( case IsNumeric(MembershipNo) " & _
                " when 1 then Replicate('0', 100 - Len(MembershipNo)) + MembershipNo " & _
                " else MembershipNo end )"
        End If

        MembersTable = New DataTable
        MembersTable = getDataTable(strSQL, conMember, Nothing)
        ' Clone copies only the schema, so dtTemp starts empty with the same seven columns in the
        ' same order.
        dtTemp = MembersTable.Clone

        ' One stored-procedure call is made per member. When the category filter is ALL, the
        ' member's own FeesCategoryId is passed; otherwise the selected category is passed.
        For ice As Integer = 0 To MembersTable.Rows.Count - 1
            cmd = New SqlCommand
            cmd.Connection = conMember
            MembersFees = New DataTable
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "SP_FEES_MEMBERFEES"
            cmd.Parameters.Add(New SqlParameter("@memberId", MembersTable.Rows(ice)("MemberId")))
            If ddlFeesCategory.SelectedValue = -9999 Then
                cmd.Parameters.Add(New SqlParameter("@FeesCategoryId", MembersTable.Rows(ice)("FeesCategoryId")))
            Else
                cmd.Parameters.Add(New SqlParameter("@FeesCategoryId", Me.ddlFeesCategory.SelectedValue))
            End If

            Dim daInst As New SqlDataAdapter(cmd)
            daInst.Fill(MembersFees)
            ' The fee rows for a member are emptied when none match the chosen filters. With a fee
            ' and an installment chosen, a match needs that FeesId with InstOrder at or below the
            ' chosen installment. With only a fee chosen, a match needs that FeesId. With only an
            ' installment chosen, a match needs any InstOrder at or below it. With neither chosen,
            ' every member that has any fee rows is kept.
            If Me.ddlFees.SelectedValue <> -9999 And Me.ddlInstallment.SelectedValue <> -9999 Then
                If MembersFees.Select("FeesId=" & Me.ddlFees.SelectedValue & " AND InstOrder  <=" & Me.ddlInstallment.SelectedValue).Count = 0 Then
                    MembersFees.Clear()
                End If
            ElseIf Me.ddlFees.SelectedValue <> -9999 And Me.ddlInstallment.SelectedValue = -9999 Then
                If MembersFees.Select("FeesId=" & Me.ddlFees.SelectedValue).Count = 0 Then
                    MembersFees.Clear()
                End If
            ElseIf Me.ddlFees.SelectedValue = -9999 And Me.ddlInstallment.SelectedValue <> -9999 Then
                If MembersFees.Select(" InstOrder <=" & ddlInstallment.SelectedValue).Count = 0 Then
                    MembersFees.Clear()
                End If
            End If
            ' Each pass adds exactly one row, either filled or blank. This keeps dtTemp.Rows(ice)
            ' aligned with MembersTable.Rows(ice). Adding no row for a rejected member would shift
            ' every later index.
            If MembersFees.Rows.Count > 0 Then
                dtTemp.Rows.Add()
                dtTemp.Rows(ice)("MemberId") = MembersTable.Rows(ice)("MemberId")
                dtTemp.Rows(ice)("FeesCategoryId") = MembersTable.Rows(ice)("FeesCategoryId")
                dtTemp.Rows(ice)("MemberName") = CType(MembersTable.Rows(ice)("MemberName").ToString, String)
                dtTemp.Rows(ice)("MembershipNo") = CType(MembersTable.Rows(ice)("MembershipNo").ToString, String)
                dtTemp.Rows(ice)("Information4") = CType(MembersTable.Rows(ice)("Information4").ToString, String)
                dtTemp.Rows(ice)("Information5") = CType(MembersTable.Rows(ice)("Information5").ToString, String)
                dtTemp.Rows(ice)("Information6") = CType(MembersTable.Rows(ice)("Information6").ToString, String)
            Else
                dtTemp.Rows.Add()
            End If
        Next
        dtTemp.AcceptChanges()

        ' The blank placeholder rows are the ones with a null MemberId. Removing them from the
        ' last index down keeps the indexes that have not yet been checked valid.
        For ice As Integer = dtTemp.Rows.Count - 1 To 0 Step -1
            If IsDBNull(dtTemp.Rows(ice)("MemberId")) = True Then
                dtTemp.Rows.RemoveAt(ice)
            End If
        Next
        dtTemp.AcceptChanges()
        ' When a specific installment is chosen, only installments whose SlNo is at or below it
        ' are listed. For example, choosing SlNo 3 keeps installments 1, 2 and 3.
        If Me.ddlInstallment.SelectedValue = -9999 Then
            strSQL = "SELECT InstallmentId,InstallmentName,SlNo AS InstOrder FROM Installment ORDER BY SlNo"
        Else
            strSQL = "SELECT InstallmentId,InstallmentName,SlNo AS InstOrder FROM Installment " & _
                " WHERE  SlNo  <=" & CLng(Me.ddlInstallment.SelectedValue) & " ORDER BY SlNo"
        End If
        MembersTable = New DataTable
        MembersTable = getDataTable(strSQL, conMember, Nothing)
        dtInstallmentName = New DataTable
        dtInstallmentName = MembersTable

    End Sub

    ''' <summary>
    ''' Fills the report parameters for the header, the criteria line, the caption columns and the
    ''' grand total. It is called after ReportPath is set, so the parameters apply to the loaded
    ''' report definition, and their names must match those defined in the rdlc file.
    ''' </summary>
    Private Sub getrdlcDetails()
        Dim strCompany As String = ""
        Dim strAddress As String = " "
        Dim strAddress2 As String = " "
        Dim strAddress3 As String = " "
        Dim strAddress4 As String = " "
        Dim strAddFULL As String = ""


        Dim strPhone As String
        Dim strVisibleAddress As String = "NO"
        Dim strVisiblePhone As String = "NO"
        ' Each visibility flag is "YES" when its value is empty or not to be shown, and "NO"
        ' otherwise. The same convention is used for the address and the three caption columns.
        If gPhone = String.Empty Then
            strPhone = String.Empty
            strVisiblePhone = "YES"
        Else
            strPhone = "Ph No : " + gPhone
        End If

        strCompany = getRegistry("COMPANYNAME")
        strAddress = getRegistry("ADDRESS")
        strAddress2 = getRegistry("ADDRESS2")
        strAddress3 = getRegistry("ADDRESS3")
        strAddress4 = getRegistry("ADDRESS4")

        ' Only non-blank address lines are joined, each preceded by a space, and one trailing
        ' space is added. For example, lines "A", "" and "C" give " A C ".
        If strAddress <> "" Then
            strAddFULL = strAddFULL + " " + strAddress
        End If
        If strAddress2 <> "" Then
            strAddFULL = strAddFULL + " " + strAddress2
        End If
        If strAddress3 <> "" Then
            strAddFULL = strAddFULL + " " + strAddress3
        End If
        If strAddress4 <> "" Then
            strAddFULL = strAddFULL + " " + strAddress4
        End If

        If strAddFULL <> "" Then
            strAddFULL = strAddFULL + " "
        Else
            strVisibleAddress = "YES"
        End If
        Dim strCriteria As String = ""
        ' Lists the active filters, using ALL for the -9999 value. When a specific category or
        ' installment is chosen, a carriage return is appended after its name.
        If ddlFeesCategory.SelectedValue = -9999 Then
            strCriteria = strCriteria + " Fees Category : ALL"
        Else
            strCriteria = strCriteria + "Fees Category : " + ddlFeesCategory.Text + Chr(13)
        End If
        If ddlInstallment.SelectedValue = -9999 Then
            strCriteria = strCriteria + ", Installment upto : ALL"
        Else
            strCriteria = strCriteria + ", Installment upto : " + ddlInstallment.Text + Chr(13)
        End If
        If ddlFees.SelectedValue = -9999 Then
            strCriteria = strCriteria + ", Fees : ALL"
        Else
            strCriteria = strCriteria + ", Fees : " + ddlFees.Text
        End If

        Dim pstrCompany As ReportParameter = New ReportParameter("strCompany", strCompany)
        Dim pstrAddress As ReportParameter = New ReportParameter("strAddress", strAddFULL)
        Dim pstrPhone As ReportParameter = New ReportParameter("strPhone", strPhone)
        Dim pstrVisibleAddress As ReportParameter = New ReportParameter("strVisibleAddress", strVisibleAddress)
        Dim pstrVisiblePhone As ReportParameter = New ReportParameter("strVisiblePhone", strVisiblePhone)
        Dim pInfoCap4 As ReportParameter = New ReportParameter("strInfoCap4", gInfo4Caption)
        Dim pInfoCap5 As ReportParameter = New ReportParameter("strInfoCap5", gInfo5Caption)
        Dim pInfoCap6 As ReportParameter = New ReportParameter("strInfoCap6", gInfo6Caption)
        Dim strVisibleCap4 As String = "NO"
        Dim strVisibleCap5 As String = "NO"
        Dim strVisibleCap6 As String = "NO"
        ' Taking all the branches together, each caption column gets "YES" exactly when its show
        ' flag is False. When all three flags are True, no branch matches and all three stay "NO".
        If showCap4 = False And showCap5 = False And showCap6 = False Then
            strVisibleCap4 = "YES"
            strVisibleCap5 = "YES"
            strVisibleCap6 = "YES"
        ElseIf showCap4 = True And showCap5 = False And showCap6 = False Then
            strVisibleCap5 = "YES"
            strVisibleCap6 = "YES"
        ElseIf showCap4 = True And showCap5 = True And showCap6 = False Then
            strVisibleCap6 = "YES"
        ElseIf showCap4 = True And showCap5 = False And showCap6 = True Then
            strVisibleCap5 = "YES"
        ElseIf showCap5 = True And showCap4 = False And showCap6 = False Then
            strVisibleCap4 = "YES"
            strVisibleCap6 = "YES"
        ElseIf showCap5 = True And showCap4 = True And showCap6 = False Then
            strVisibleCap6 = "YES"
        ElseIf showCap5 = True And showCap4 = False And showCap6 = True Then
            strVisibleCap4 = "YES"
        ElseIf showCap6 = True And showCap4 = False And showCap5 = False Then
            strVisibleCap4 = "YES"
            strVisibleCap5 = "YES"
        ElseIf showCap6 = True And showCap4 = True And showCap5 = False Then
            strVisibleCap5 = "YES"
        ElseIf showCap6 = True And showCap4 = False And showCap5 = True Then
            strVisibleCap4 = "YES"
        End If
        Dim pVisibleCap4 As ReportParameter = New ReportParameter("strVisibleCap4", strVisibleCap4)
        Dim pVisibleCap5 As ReportParameter = New ReportParameter("strVisibleCap5", strVisibleCap5)
        Dim pVisibleCap6 As ReportParameter = New ReportParameter("strVisibleCap6", strVisibleCap6)
        Dim pstrGrandTotal As ReportParameter = New ReportParameter("strGrandTotal", strTotal)
        Dim pstrCriteria As ReportParameter = New ReportParameter("strCriteria", strCriteria)
        ' All thirteen parameters are set in one call, after the data source has been added by the
        ' caller.
        rptViewerDueListDetail.LocalReport.SetParameters(New ReportParameter() {pstrCompany, pstrAddress, pstrPhone, pstrVisibleAddress, pstrVisiblePhone, pInfoCap4, pInfoCap5, pInfoCap6,
                                                         pVisibleCap4, pVisibleCap5, pVisibleCap6, pstrGrandTotal, pstrCriteria})

    End Sub

    '*************************** Installment Wise Report ********************************

    Private Sub viewInstallmentDetails()
        ' Installment-wise report. Each member row is expanded into its fee rows from
        ' SP_FEES_MEMBERFEES, limited to the installments in dtInstallmentName and, if chosen, to
        ' the selected fee. Three levels of totals are then added before binding to
        ' rdlcDueListDetails.rdlc.
        Dim membersData As New DataTable
        Dim membersFinalData As New DataTable
        Dim da As New SqlDataAdapter
        Dim rd1 As ReportDataSource = New ReportDataSource()

        ' membersData refers to the same table as dtTemp, so adding slNo here also adds it to that
        ' table. btnView_Click removes it afterwards when the column count is above seven.
        membersData = Me.dtTemp
        membersData.Columns.Add("slNo")
        For a As Integer = 0 To membersData.Rows.Count - 1
            ' Serial numbers follow the row order of dtTemp, which is the sort order chosen in
            ' viewDetails.
            membersData.Rows(a).Item("slNo") = a + 1
        Next

        ' The added columns have no type given, so they are String columns. This is why amounts
        ' are converted with CDbl and Val when they are summed below.
        membersFinalData = membersData.Clone
        membersFinalData.Columns.Add("InstallmentId")
        membersFinalData.Columns.Add("InstallmentName")
        membersFinalData.Columns.Add("Amount")
        membersFinalData.Columns.Add("FeesId")
        membersFinalData.Columns.Add("FeesName")
        membersFinalData.Columns.Add("InstOrder")
        membersFinalData.Columns.Add("InstallmentAmt", GetType(Decimal))

        For Each dataRow As Object In membersData.Rows
            ' With no local variable of that name here, this reassigns the form field dtTemp for
            ' each member's stored-procedure result.
            dtTemp = New DataTable
            cmd = New SqlCommand
            cmd.Connection = conMember
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "SP_FEES_MEMBERFEES"
            cmd.Parameters.Add(New SqlParameter("@memberId", dataRow("MemberId")))
            cmd.Parameters.Add(New SqlParameter("@FeesCategoryId", dataRow("FeesCategoryId")))
            Dim daInst As New SqlDataAdapter(cmd)
            daInst.Fill(dtTemp)

            For Each dr As Object In dtTemp.Rows
                ' Values are added by position, so their order must match the column order: the
                ' seven member columns, slNo, and then the six fee columns. InstallmentAmt is left
                ' null.
                membersFinalData.Rows.Add(dataRow("MemberId"), dataRow("MemberName").ToString(),
                                          dataRow("FeesCategoryId"), dataRow("MembershipNo").ToString(),
                          dataRow("Information4").ToString(), dataRow("Information5").ToString(),
                          dataRow("Information6").ToString(), dataRow("slNo"),
                          dr("InstallmentId"), dr("InstallmentName").ToString(),
                          dr("Amount"), dr("FeesId"), dr("FeesName").ToString(), dr("InstOrder"))
            Next
        Next

        membersFinalData.AcceptChanges()

        ' dtTemp now holds every fee row of every member, unfiltered. The next pass reads from it.
        dtTemp = New DataTable
        dtTemp = membersFinalData

        membersFinalData = New DataTable
        membersFinalData = membersData.Clone
        membersFinalData.Columns.Add("InstallmentId")
        membersFinalData.Columns.Add("InstallmentName")
        membersFinalData.Columns.Add("Amount")
        membersFinalData.Columns.Add("FeesId")
        membersFinalData.Columns.Add("FeesName")
        membersFinalData.Columns.Add("InstOrder")
        membersFinalData.Columns.Add("InstallmentAmt", GetType(Decimal))
        membersFinalData.Columns.Add("totalInstallmentAmt", GetType(Decimal))

        ' Rows are regrouped installment by installment in SlNo order, keeping only the
        ' installments in dtInstallmentName. When a fee is chosen, only that FeesId is kept.
        For a As Integer = 0 To Me.dtInstallmentName.Rows.Count - 1
            Dim instTable() As DataRow
            If Me.ddlFees.SelectedValue = -9999 Then
                instTable = dtTemp.Select("InstallmentId=" & Me.dtInstallmentName.Rows(a).Item("InstallmentId"))
            Else
                instTable = dtTemp.Select("InstallmentId=" & Me.dtInstallmentName.Rows(a).Item("InstallmentId") & " AND FeesId =" & Me.ddlFees.SelectedValue)
            End If
            If instTable.Count = CType(0, Integer) Then
                If Me.ddlFees.SelectedValue = -9999 Then
                    instTable = dtTemp.Select("InstallmentId=" & Me.dtInstallmentName.Rows(a).Item("InstallmentId"))
                Else
                    instTable = dtTemp.Select("InstallmentId=" & Me.dtInstallmentName.Rows(a).Item("InstallmentId") & " AND FeesId =" & Me.ddlFees.SelectedValue)
                End If
            End If

            For i As Integer = 0 To instTable.Count - 1
                membersFinalData.Rows.Add(instTable(i).Item("MemberId"),
                                     instTable(i).Item("MemberName").ToString(), instTable(i).Item("FeesCategoryId"),
                                     instTable(i).Item("MembershipNo").ToString(),
                      instTable(i).Item("Information4").ToString(), instTable(i).Item("Information5").ToString(),
                      instTable(i).Item("Information6").ToString(), instTable(i).Item("slNo"),
                      instTable(i).Item("InstallmentId"), instTable(i).Item("InstallmentName").ToString(),
                      instTable(i).Item("Amount"), instTable(i).Item("FeesId"), instTable(i).Item("FeesName").ToString(), instTable(i).Item("InstOrder"))
            Next
        Next

        membersFinalData.AcceptChanges()
        Dim dblInstallmentAmount As Double
        ' totalInstallmentAmt is the sum of Amount over all rows of the same installment across
        ' all members. It is written inside the inner loop, so its final value is the full sum.
        For a As Integer = 0 To membersFinalData.Rows.Count - 1
            dblInstallmentAmount = 0.0
            Dim instTable() As DataRow
            instTable = membersFinalData.Select("InstallmentId=" & membersFinalData.Rows(a).Item("InstallmentId"))
            For b As Integer = 0 To instTable.Count - 1
                dblInstallmentAmount = Val(CDbl(instTable(b).Item("Amount"))) + Val(dblInstallmentAmount)
                membersFinalData.Rows(a).Item("totalInstallmentAmt") = Val(dblInstallmentAmount).ToString("0.00")
            Next
        Next

        membersFinalData.AcceptChanges()
        membersFinalData.Columns.Add("grandTotalInstallmentAmt", GetType(Decimal))
        Dim rowTotalInstallment As Double = 0.0
        ' InstallmentAmt is the sum of Amount for the same member and installment. For example, a
        ' member with rows of 100 and 50 in one installment gets 150.00 on both rows.
        For a As Integer = 0 To membersFinalData.Rows.Count - 1
            dblInstallmentAmount = 0.0
            Dim instTable() As DataRow
            instTable = membersFinalData.Select("InstallmentId=" & membersFinalData.Rows(a).Item("InstallmentId") & " AND MemberId=" & membersFinalData.Rows(a).Item("MemberId"))
            For b As Integer = 0 To instTable.Count - 1
                dblInstallmentAmount = Val(CDbl(instTable(b).Item("Amount"))) + Val(dblInstallmentAmount)
                membersFinalData.Rows(a).Item("InstallmentAmt") = Val(dblInstallmentAmount).ToString("0.00")
                rowTotalInstallment = Val(CDbl(instTable(b).Item("Amount"))) + Val(rowTotalInstallment)
            Next
        Next
        membersFinalData.AcceptChanges()
        membersFinalData.Columns.Add("rowTotalInstallmentAmt", GetType(Decimal))
        ' rowTotalInstallmentAmt is the member's total across all the rows kept. For example, 100
        ' and 50 in installment 1 plus 200 in installment 2 give 350.00 on each of that member's
        ' rows.
        For a As Integer = 0 To membersFinalData.Rows.Count - 1
            dblInstallmentAmount = 0.0
            Dim instTable() As DataRow
            instTable = membersFinalData.Select(" MemberId=" & membersFinalData.Rows(a).Item("MemberId"))
            For b As Integer = 0 To instTable.Count - 1
                rowTotalInstallment = Val(CDbl(instTable(b).Item("Amount"))) + Val(rowTotalInstallment)
                dblInstallmentAmount = Val(CDbl(instTable(b).Item("Amount"))) + Val(dblInstallmentAmount)
                membersFinalData.Rows(a).Item("rowTotalInstallmentAmt") = Val(dblInstallmentAmount).ToString("0.00")
            Next
        Next
        membersFinalData.AcceptChanges()

        Dim dt As New DataTable
        Dim view As DataView = New DataView(membersFinalData)
        ' Taking distinct MemberId and member-total pairs keeps one total per member, so the grand
        ' total does not count a member once per fee row. For example, members with totals of 350
        ' and 100 give "450.00". The "#.00" format prints a zero total as ".00".
        dt = view.ToTable(True, "MemberId", "rowTotalInstallmentAmt")
        Dim rowTot = 0.0
        For aa As Integer = 0 To dt.Rows.Count - 1
            rowTot = Val(CDbl(dt.Rows(aa).Item("rowTotalInstallmentAmt"))) + Val(rowTot)
            strTotal = Val(rowTot).ToString("#.00")
        Next
        ' Binds the data only when rows remain after the installment and fee filtering. Otherwise
        ' the viewer is hidden and a message is shown.
        If membersFinalData.Rows.Count > 0 Then
            rd1.Name = "dsDueListDetails"
            rd1.Value = membersFinalData
            Me.rptViewerDueListDetail.LocalReport.DataSources.Clear()
            ' The data source name must match the dataset name defined in the rdlc file.
            Me.rptViewerDueListDetail.LocalReport.ReportPath = reportPath & "rdlcDueListDetails.rdlc"
            Me.rptViewerDueListDetail.LocalReport.DataSources.Add(rd1)
            getrdlcDetails()
            Me.rptViewerDueListDetail.RefreshReport()
            rptViewerDueListDetail.Visible = True
        Else
            Me.rptViewerDueListDetail.Clear()
            Me.rptViewerDueListDetail.Visible = False
            uMsgE("No data in the specified condition ")
        End If
    End Sub
    '*************************** Fees Wise Report ********************************
    Private Sub viewFeesDetails()
        ' Fees-wise report. Each member is crossed with every installment in dtInstallmentName.
        ' Each member and installment pair is then matched with its fee rows from
        ' SP_FEES_MEMBERFEES, and per-fee, per-member and per-installment-and-fee totals are added
        ' before binding to rdlcFeesWiseDueListDetails.rdlc.
        Dim da As New SqlDataAdapter
        Dim rd1 As ReportDataSource = New ReportDataSource()

        Dim membersData As New DataTable
        membersData = New DataTable
        ' Refers to the dtTemp field, so the slNo column added next is also added to that table,
        ' which btnView_Click removes afterwards.
        membersData = Me.dtTemp
        membersData.Columns.Add("slNo")

        For a As Integer = 0 To membersData.Rows.Count - 1
            membersData.Rows(a).Item("slNo") = a + 1
        Next
        Dim membersInstData As New DataTable
        ' Each member gets one row per listed installment. For example, three members and four
        ' installments give twelve rows before any fees are attached.
        membersInstData = membersData.Clone
        membersInstData.Columns.Add("InstallmentId")
        membersInstData.Columns.Add("InstallmentName")
        membersInstData.Columns.Add("InstOrder")

        For Each dataRow As Object In membersData.Rows
            For Each dr As Object In dtInstallmentName.Rows
                membersInstData.Rows.Add(dataRow("MemberId"), dataRow("MemberName").ToString(),
                                         dataRow("FeesCategoryId"), dataRow("MembershipNo").ToString(),
                          dataRow("Information4").ToString(), dataRow("Information5").ToString(),
                          dataRow("Information6").ToString(), dataRow("slNo"), dr("InstallmentId"),
                          dr("InstallmentName").ToString(), dr("InstOrder"))
            Next
        Next
        membersInstData.AcceptChanges()

        Dim dtMembersFinal As New DataTable
        dtMembersFinal = membersInstData.Clone
        dtMembersFinal.Columns.Add("FeesId")
        dtMembersFinal.Columns.Add("FeesName")
        dtMembersFinal.Columns.Add("FeeOrder")
        dtMembersFinal.Columns.Add("Amount")

        ' This local table hides the form field of the same name, so the field keeps the member
        ' list while the per-pair stored-procedure results are loaded here.
        Dim dtTemp As New DataTable

        ' The stored procedure is called once for every member and installment pair, so a member's
        ' fees are fetched once per installment.
        For Each dataRow As Object In membersInstData.Rows
            dtTemp = New DataTable
            cmd = New SqlCommand
            cmd.Connection = conMember
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = "SP_FEES_MEMBERFEES"
            cmd.Parameters.Add(New SqlParameter("@memberId", dataRow("MemberId")))
            cmd.Parameters.Add(New SqlParameter("@FeesCategoryId", dataRow("FeesCategoryId")))
            Dim daInst As New SqlDataAdapter(cmd)
            daInst.Fill(dtTemp)
            Dim dr1() As DataRow
            ' Keeps the fee rows for this pair's installment and, when a fee is chosen, only that
            ' FeesId. A pair with no matching fees adds no row.
            If ddlFees.SelectedValue = -9999 Then
                dr1 = dtTemp.Select("InstallmentId=" & dataRow("InstallmentId"))
            Else
                dr1 = dtTemp.Select("InstallmentId=" & dataRow("InstallmentId") & " AND FeesId=" & ddlFees.SelectedValue)
            End If

            For ice As Integer = 0 To dr1.Count - 1
                ' Values are added by position: the eleven columns of membersInstData, then
                ' FeesId, FeesName, FeeOrder and Amount.
                dtMembersFinal.Rows.Add(dataRow("MemberId"), dataRow("MemberName").ToString(),
                                         dataRow("FeesCategoryId"), dataRow("MembershipNo").ToString(),
                          dataRow("Information4").ToString(), dataRow("Information5").ToString(),
                          dataRow("Information6").ToString(), dataRow("slNo"), dataRow("InstallmentId"),
                          dataRow("InstallmentName").ToString(), dataRow("InstOrder"), dr1(ice)("FeesId"),
                          dr1(ice)("FeesName"), dr1(ice)("FeeOrder"), dr1(ice)("Amount"))
            Next
        Next
        dtMembersFinal.AcceptChanges()

        Dim amt As Double

        dtMembersFinal.Columns.Add("FeesAmt", GetType(Decimal))

        ' FeesAmt is the sum of Amount over rows with the same member, installment and fee. The
        ' Amount column is a String column, so each value goes through CStr and Val.
        For a As Integer = 0 To dtMembersFinal.Rows.Count - 1
            amt = 0.0
            If IsDBNull(dtMembersFinal.Rows(a)("FeesId")) = False Then
                Dim dr1() As DataRow
                dr1 = dtMembersFinal.Select("MemberId=" & dtMembersFinal.Rows(a).Item("MemberId") & " AND InstallmentId=" & dtMembersFinal.Rows(a).Item("InstallmentId") & " AND FeesId=" & dtMembersFinal.Rows(a).Item("FeesId"))
                For i As Integer = 0 To dr1.Count - 1
                    amt = Val(CStr(dr1(i).Item("Amount"))) + Val(amt)
                    dtMembersFinal.Rows(a).Item("FeesAmt") = Val(amt).ToString("#.00")
                Next
            End If
        Next
        dtMembersFinal.AcceptChanges()

        dtMembersFinal.Columns.Add("TotalFeesAmt", GetType(Decimal))

        ' TotalFeesAmt is the member's total over all rows with a non-null Amount. It is repeated
        ' on each of that member's rows.
        For a As Integer = 0 To dtMembersFinal.Rows.Count - 1
            amt = 0.0
            If IsDBNull(dtMembersFinal.Rows(a)("FeesId")) = False Then
                Dim dr1() As DataRow
                dr1 = dtMembersFinal.Select("MemberId=" & dtMembersFinal.Rows(a).Item("MemberId"))
                For i As Integer = 0 To dr1.Count - 1
                    If IsDBNull(dr1(i).Item("Amount")) = False Then
                        amt = Val(CStr(dr1(i).Item("Amount"))) + Val(amt)
                        dtMembersFinal.Rows(a).Item("TotalFeesAmt") = Val(amt).ToString("#.00")
                    End If
                Next
            End If
        Next
        dtMembersFinal.AcceptChanges()

        dtMembersFinal.Columns.Add("Total", GetType(Decimal))


        ' Total is the sum for one installment and fee across all members, for column totals in
        ' the report.
        For a As Integer = 0 To dtMembersFinal.Rows.Count - 1
            amt = 0.0
            If IsDBNull(dtMembersFinal.Rows(a)("FeesId")) = False Then
                Dim dr1() As DataRow
                dr1 = dtMembersFinal.Select("InstallmentId=" & dtMembersFinal.Rows(a).Item("InstallmentId") & " AND FeesId=" & dtMembersFinal.Rows(a).Item("FeesId"))
                For i As Integer = 0 To dr1.Count - 1
                    If IsDBNull(dr1(i).Item("Amount")) = False Then
                        amt = Val(CStr(dr1(i).Item("Amount"))) + Val(amt)
                        dtMembersFinal.Rows(a).Item("Total") = Val(amt).ToString("#.00")
                    End If
                Next
            End If
        Next

        Dim dt As New DataTable
        Dim dt1 As New DataTable
        Dim view As DataView = New DataView(dtMembersFinal)
        ' Distinct member and total pairs give one total per member, so the grand total sums each
        ' member once. Null totals are skipped.
        dt = view.ToTable(True, "MemberId", "TotalFeesAmt")

        Dim grandTotal = 0.0
        For a As Integer = 0 To dt.Rows.Count - 1
            If IsDBNull(dt.Rows(a).Item("TotalFeesAmt")) = False Then
                grandTotal = Val(CStr(dt.Rows(a).Item("TotalFeesAmt"))) + Val(grandTotal)
                strTotal = Val(grandTotal).ToString("#.00")
            End If
        Next
        dtMembersFinal.AcceptChanges()

        ' Binds under the fees-wise dataset name only when rows exist. Otherwise the viewer is
        ' hidden and a message is shown.
        If dtMembersFinal.Rows.Count > 0 Then
            rd1.Name = "dsFeesWiseDueListDetails"
            rd1.Value = dtMembersFinal
            Me.rptViewerDueListDetail.LocalReport.DataSources.Clear()
            Me.rptViewerDueListDetail.LocalReport.ReportPath = reportPath & "rdlcFeesWiseDueListDetails.rdlc"
            Me.rptViewerDueListDetail.LocalReport.DataSources.Add(rd1)
            getrdlcDetails()
            Me.rptViewerDueListDetail.RefreshReport()
            rptViewerDueListDetail.Visible = True
        Else
            Me.rptViewerDueListDetail.Clear()
            Me.rptViewerDueListDetail.Visible = False
            uMsgE("No data in the specified condition")
        End If

    End Sub
 
    ''' <summary>
    ''' Runs the caption, form and refresh setup with a wait cursor. Any error restores the normal
    ''' cursor before errorTrap is called.
    ''' </summary>
    Private Sub frmDueListDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            init()

            ddlFeesCategory.Focus()
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub


    ''' <summary>
    ''' Resets all selections to their defaults and hides the report, keeping the saved sort choice.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try

            refreshForm()

            ddlFeesCategory.Focus()

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only a change made by the user, while this combo is the active control, hides the report and
    ''' empties dtTemp. Changes made by code while another control is focused are ignored.
    ''' </summary>
    Private Sub ddlFeesCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlFeesCategory.SelectedIndexChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If ActiveControl.Name = "ddlFeesCategory" Then
                    rptViewerDueListDetail.Clear()
                    Me.rptViewerDueListDetail.Visible = False
                    dtTemp.Clear()
                End If
            End If

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub ddlInstallment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlInstallment.SelectedIndexChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If ActiveControl.Name = "ddlInstallment" Then
                    rptViewerDueListDetail.Clear()
                    Me.rptViewerDueListDetail.Visible = False
                    dtTemp.Clear()
                End If
            End If

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub ddlFees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddlFees.SelectedIndexChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If ActiveControl.Name = "ddlFees" Then
                    rptViewerDueListDetail.Clear()
                    Me.rptViewerDueListDetail.Visible = False
                    dtTemp.Clear()
                End If
            End If

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub chkFees_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFees.CheckedChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If ActiveControl.Name = "chkFees" Then
                    rptViewerDueListDetail.Clear()
                    Me.rptViewerDueListDetail.Visible = False
                    dtTemp.Clear()
                End If
            End If
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub frmDueListDetails_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Call nextControlOnKeyDown(e, Me)
    End Sub

    ''' <summary>
    ''' Runs the whole report pipeline: reload the captions, build the member and installment lists,
    ''' then call the installment-wise or fees-wise builder.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            rptViewerDueListDetail.Clear()
            ' Captions and show flags are re-read on every view, so registry changes take effect
            ' without reopening the form.
            Call initFormCaption()
            ' This must come before either builder, because they read dtTemp and dtInstallmentName
            ' as left by this call.
            viewDetails()
            If chkFees.Checked = True Then
                strCheck = True
            Else
                strCheck = False
            End If
            If Me.ddlInstallment.SelectedValue = -9999 Then
                ' Assigning the number to this String field stores the text "-9999".
                strInstallmentStatus = -9999
            Else
                strInstallmentStatus = CStr(Me.ddlInstallment.SelectedValue)
            End If
            If Me.ddlFees.SelectedValue = -9999 Then
                selectFees = -9999
            Else
                selectFees = CLng(Me.ddlFees.SelectedValue)
            End If
            ' With no matching members, neither builder runs and the viewer stays hidden.
            If dtTemp.Rows.Count = 0 Then
                uMsgE("No data in the specified condition ")
                Me.rptViewerDueListDetail.Visible = False
            Else
                ' The rdlc files are loaded from an Rdlc folder under the application startup
                ' path.
                reportPath = (System.Windows.Forms.Application.StartupPath) & "\\Rdlc\\"
                rptViewerDueListDetail.Clear()
                If chkFees.Checked = False Then
                    viewInstallmentDetails()
                Else
                    viewFeesDetails()
                End If
            End If
            ' Both builders leave an slNo column on the table they share with dtTemp, which gives
            ' more than the seven member columns. It is removed so the next viewDetails starts
            ' from the original schema. The no-data path leaves seven columns, so nothing is
            ' removed.
            If dtTemp.Columns.Count > 7 Then
                dtTemp.Columns.Remove("slNo")
            End If

            ' Saves the current sort choice so that refreshForm restores it the next time the form
            ' opens.
            If rbtName.Checked = True Then
                setFormOptions("MEMBERSHIP-SORTBY", "NAME", Me.Name)
            Else
                setFormOptions("MEMBERSHIP-SORTBY", "NUMBER", Me.Name)
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")

        End Try

    End Sub

    ''' <summary>
    ''' Unlike the combo handlers, this handler does not check ActiveControl, so any change to the
    ''' check box hides the report and empties dtTemp.
    ''' </summary>
    Private Sub chkAvoidTerminatedMember_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAvoidTerminatedMember.CheckedChanged
        Try
            Me.rptViewerDueListDetail.Visible = False
            dtTemp.Clear()
        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    ''' <summary>
    ''' Enter moves focus through the filters in this order: category, installment, fee, fees-wise
    ''' check box, terminated-member check box, the two sort options, then the View button.
    ''' </summary>
    Private Sub ddlFeesCategory_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ddlFeesCategory.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.ddlInstallment.Focus()
        End If
    End Sub

    Private Sub ddlInstallment_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ddlInstallment.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.ddlFees.Focus()
        End If
    End Sub

    Private Sub ddlFees_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ddlFees.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.chkFees.Focus()
        End If
    End Sub

    Private Sub chkFees_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles chkFees.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.chkAvoidTerminatedMember.Focus()
        End If
    End Sub
    Private Sub chkAvoidTerminatedMember_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles chkAvoidTerminatedMember.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.rbtName.Focus()
        ElseIf e.KeyValue = Keys.Tab Then
            Me.rbtName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' A change of sort option only hides the report; dtTemp is left alone because the next view
    ''' rebuilds it in the new order.
    ''' </summary>
    Private Sub rbtName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtName.CheckedChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If ActiveControl.Name = "rbtName" Then
                    rptViewerDueListDetail.Clear()
                    Me.rptViewerDueListDetail.Visible = False
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub rbtNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtNumber.CheckedChanged
        Try
            If IsNothing(Me.ActiveControl) = False Then
                If ActiveControl.Name = "rbtNumber" Then
                    rptViewerDueListDetail.Clear()
                    Me.rptViewerDueListDetail.Visible = False
                End If
            End If

        Catch ex As Exception
            errorTrap(ex.Message, "Item")

        End Try
    End Sub

    Private Sub rbtName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles rbtName.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.rbtNumber.Focus()
        ElseIf e.KeyValue = Keys.Tab Then
            Me.rbtNumber.Focus()
        End If

    End Sub
    Private Sub rbtNumber_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles rbtNumber.KeyDown
        If e.KeyValue = Keys.Enter Then
            Me.btnView.Focus()
        ElseIf e.KeyValue = Keys.Tab Then
            Me.btnView.Focus()
        End If
    End Sub
    Private Sub btnClose_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles btnClose.KeyDown
        If e.KeyValue = Keys.Enter Then
        ElseIf e.KeyValue = Keys.Tab Then
        End If
    End Sub
End Class
