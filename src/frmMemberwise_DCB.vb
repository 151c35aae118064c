' Builds a member-wise report of demand, collection and balance up to a chosen date, filtered by
' fee category, member type, fee and optionally one member. The data comes from the stored
' procedure SP_MEMBERWISE_DCB, and each member's fine and discount totals are added to it before
' it is shown through a local RDLC in the ReportViewer. Picking the -9998 entry in cboFees opens a
' checkbox panel (pnlCustom/lstCustom). The ids ticked there flow through strarray into a dsCustom
' row, then into customCourseId, and getFeesId turns them into cboFees.Tag, which viewReport sends
' as @FeeId. init must run first, because customok creates the dsCustom table that every later
' call reads as Tables(0). The panel's OK and Cancel handlers rely on ctrl and cmbString, which
' cboFees_SelectedIndexChanged sets when it opens the panel.
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms

Public Class frmMemberwise_DCB
#Region " Autoform - Member variables, Custom Variables,Constant Variables"
    ''' <summary>
    ''' Comma-joined list of the ticked fee ids, built by customAdd and copied into cboFees.Tag by
    ''' getFeesId when cboFees is on -9998.
    ''' </summary>
    Dim customCourseId As String
    ''' <summary>
    ''' Only its Fees member is used: it keys dsCustom rows by Name and is compared with cmbString.
    ''' </summary>
    Dim clscustomarray As New clsCustomArray
    ''' <summary>
    ''' The combo the custom panel is working for. cboFees_SelectedIndexChanged sets it, and it must
    ''' be set before btnCustomOK or btnCustomCancel run, since both read ctrl.Name or
    ''' ctrl.SelectedValue.
    ''' </summary>
    Dim ctrl As ComboBox
    ''' <summary>
    ''' Holds at least indexes 0 to 50; customOKk enlarges it to fit every list item. index counts how many were stored.
    ''' </summary>
    Dim strarray(50) As Integer
    Dim txtVl As Integer
    Dim rowchecknum As Integer
    ''' <summary>
    ''' Read by customAdd as the number of strarray entries to join, and by btnCustomOK to decide
    ''' between saving a pick and falling back to -9999.
    ''' </summary>
    Dim index As Integer
    Dim contn1 As Integer
    Dim index1 As Integer
    ''' <summary>
    ''' Guard flag. While it is 1, chkCustomSelectAll_CheckedChanged leaves the list items alone, so
    ''' lstCustom_ItemCheck can untick the select-all box without clearing every item.
    ''' </summary>
    Dim chkLod As Integer
    ''' <summary>
    ''' Holds one table, created by customok, with columns Name, Condition and Id; each saved custom
    ''' pick is one row keyed by Name.
    ''' </summary>
    Dim dsCustom As New DataSet
    ''' <summary>
    ''' The saved Id string split on commas; listCheck uses it to re-tick list items.
    ''' </summary>
    Dim arrayId As Array
    ''' <summary>
    ''' Name of the custom pick in progress. It is set to clscustomarray.Fees when the panel opens,
    ''' and the OK and Cancel handlers touch dsCustom only when it matches.
    ''' </summary>
    Dim cmbString As String
#End Region
#Region "Local variables"
    ''' <summary>
    ''' Set by btnView_Click on every click before viewReport appends the RDLC file name to it.
    ''' </summary>
    Dim reportPath As String
    Private MemberId As Int64 = 0
    Dim FeeCatagoryId As Integer = 0
    Dim MemberTypeId As Integer = 0
    Private FeesId As String = ""

#End Region
#Region " Customised Array Functions"
#Region " Selection of Multicourse Members"
    ''' <summary>
    ''' Copies the hidden Id sub-item of each ticked row into strarray, packed from position 0, and
    ''' leaves the count in index. Example: four rows with rows 1 and 3 ticked, holding ids 12 and
    ''' 30, give strarray(0)=12, strarray(1)=30 and index=2. The clear on the next lines zeroes ids
    ''' left over from an earlier pick. CInt throws on non-numeric text, and the caller's Try
    ''' catches it.
    ''' </summary>
    Private Sub customOKk()
        ' ReDim without Preserve drops the old values, which does no harm because the whole array
        ' is cleared straight after.
        If lstCustom.Items.Count > strarray.Length Then ReDim strarray(lstCustom.Items.Count - 1)
        Array.Clear(strarray, 0, strarray.Length)
        index = 0
        For i As Integer = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items(i).Checked = True Then
                strarray(index) = CInt(lstCustom.Items(i).SubItems(1).Text)
                index = index + 1
            End If
        Next
    End Sub
    'Function to clear our custom array
    Private Sub customok()
        ' DataSet.Clear removes rows, not tables, and Tables.Add appends a new one. Every other
        ' routine addresses Tables(0), so this must run once before them, which init does.
        dsCustom.Clear()
        dsCustom.Tables.Add()
        dsCustom.Tables(0).Columns.Add("Name")
        dsCustom.Tables(0).Columns.Add("Condition")
        dsCustom.Tables(0).Columns.Add("Id")
    End Sub
    ''' <summary>
    ''' Marks every row whose Name matches as deleted, then AcceptChanges commits the deletions so
    ''' later row counts and listCheck no longer see them. On an empty table nothing happens.
    ''' </summary>
    Private Sub contentDelete(ByVal Name As String)
        Dim Count As Integer
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                    dsCustom.Tables(0).Rows(i).Delete()
                End If
            Next
            dsCustom.AcceptChanges()
        End If
    End Sub
    ''' <summary>
    ''' Joins the first index values into customCourseId and Condition. Example: value {12,30,0,…}
    ''' with index 2 gives "12,30" and Condition "Fees IN(12,30) " when Name is Fees. It then
    ''' appends one row holding Name, Condition and, for Fees, the id list. When cmbString is not
    ''' Fees, Condition1 stays Nothing and Id is left unset.
    ''' </summary>
    Private Sub customAdd(ByVal Name As String, ByVal value As Integer())
        Dim Condition1 As String
        Dim c As Integer
        dsCustom.AcceptChanges()
        If cmbString = clscustomarray.Fees Then
            For i As Integer = 0 To index - 1
                If i = 0 Then
                    customCourseId = value(i)
                Else
                    customCourseId = customCourseId & "," & value(i)
                End If
            Next
            Condition1 = Name & " IN(" & customCourseId & ") "
        End If
        ' c is the row count before the Add, so Rows(c) addresses the row just appended.
        c = dsCustom.Tables(0).Rows.Count
        dsCustom.Tables(0).Rows.Add()
        dsCustom.Tables(0).Rows(c)("Name") = Name
        dsCustom.Tables(0).Rows(c)("Condition") = Condition1
        If cmbString = clscustomarray.Fees Then
            dsCustom.Tables(0).Rows(c)("Id") = customCourseId
        End If
    End Sub
    'Function to load checkboxes
    Private Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)

        ' Rebuilds the checkbox list from the combo's items from index 2 onward, skipping its
        ' first two entries, then re-ticks the ids saved under Name in dsCustom.
        Dim lstItem As ListViewItem
        If IsNothing(arrayId) = False Then
            Array.Clear(arrayId, 0, arrayId.Length)
        End If
        lstCustom.Items.Clear()
        ' Each combo item is indexed as (0) and (1). Column 0 becomes SubItems(1), under the
        ' zero-width Id column, and column 1 becomes SubItems(2), under Name. SubItems(0) stays
        ' blank so the checkbox column shows no text.
        For i As Integer = 2 To cbo.Items.Count - 1
            lstItem = New ListViewItem
            lstItem.SubItems.Add(cbo.Items(i)(0))
            lstItem.SubItems.Add(cbo.Items(i)(1))
            lstCustom.Items.Add(lstItem)
        Next
        ' When several rows carry this Name, the last one's Id string wins.
        For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
            If dsCustom.Tables(0).Rows(i).Item("Name") = Name Then
                arrayId = Split(CStr(dsCustom.Tables(0).Rows(i).Item("Id")), ",")
            End If
        Next
        ' Example: saved Id "12,30" ticks the rows whose Id text is "12" or "30". Setting Checked
        ' raises lstCustom_ItemCheck, so the select-all box follows the restored ticks.
        If IsNothing(arrayId) = False Then
            For j As Integer = 0 To arrayId.Length - 1
                For m As Integer = 0 To lstCustom.Items.Count - 1
                    If arrayId(j) = lstCustom.Items(m).SubItems(1).Text Then
                        lstCustom.Items(m).Checked = True
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shows the panel and calls uEnableControls with False. All three branches pass the same
    ''' control list, and ctrl must be set or ctrl.Name throws. The panel is then placed at cboFees'
    ''' left edge, 17 pixels below its top, and brought to the front.
    ''' </summary>
    Private Sub showSelectCustom(ByVal cbo As ComboBox)

        pnlCustom.Visible = True
        If ctrl.Name = "cboAssessment" Then
            uEnableControls(False, dtpDateUpto, cboFeesCategory, cboMemberType, _
                                cboFees, btnView, btnRefresh, btnClose)
        ElseIf ctrl.Name = "cboTrial" Then
            uEnableControls(False, dtpDateUpto, cboFeesCategory, cboMemberType, _
                                cboFees, btnView, btnRefresh, btnClose)
        Else
            uEnableControls(False, dtpDateUpto, cboFeesCategory, cboMemberType, _
                                cboFees, btnView, btnRefresh, btnClose)
        End If
        pnlCustom.Focus()
        pnlCustom.Location = New Point(cboFees.Left, cboFees.Top + 17)
        pnlCustom.BringToFront()
    End Sub
    ''' <summary>
    ''' Sets up three columns: an 18-pixel checkbox column, a zero-width Id column whose text
    ''' customOKk and listCheck read, and a 180-pixel Name column, with the header hidden.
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
#End Region
#End Region
#Region " Form Functions"
    ''' <summary>
    ''' customok runs before refreshForm because refreshForm's contentDelete reads
    ''' dsCustom.Tables(0).
    ''' </summary>
    Private Sub init()
        initForm()
        customok()
        listLoad()
        refreshForm()
    End Sub
    Private Sub initForm()
        showTitleIcon(Me)
    End Sub
    ''' <summary>
    ''' Puts the form back to its starting state: combos reloaded, panel hidden, saved custom fee
    ''' pick dropped, report hidden, member cleared with MemberId -1, and the fine and discount
    ''' boxes unticked.
    ''' </summary>
    Private Sub refreshForm()
        initCombo()
        pnlCustom.Visible = False
        dtpDateUpto.ResetText()
        uEnableControls(True, dtpDateUpto, cboFeesCategory, cboMemberType, _
                        cboFees, btnView, btnRefresh, btnClose)
        chkCustomSelectAll.Checked = False
        contentDelete(clscustomarray.Fees)
        rvMemberwiseDCB.Visible = False
        MemberId = -1
        txtMembershipNo.Text = ""
        txtName.Text = ""
        chkShowDiscount.Checked = False
        chkShowFine.Checked = False
    End Sub
#Region " Filling of Combo Items"
    Private Sub initCombo()
        fillFeeCategory()
        fillMemberType()
        fillFees()
    End Sub
    Private Sub fillFeeCategory()
        cboMemberType.DataSource = Nothing
        cboMemberType.Items.Clear()
        ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", _
                         cboFeesCategory, conMember, True, False, False, False, "''", "Asc")
    End Sub
    Private Sub fillMemberType()
        cboMemberType.DataSource = Nothing
        cboMemberType.Items.Clear()
        ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", cboMemberType, conMember, True, False, False, False, "''", "Asc")
    End Sub
    Private Sub fillFees()
        cboFees.DataSource = Nothing
        cboFees.Items.Clear()
        ' The table argument carries a WHERE clause, so only Fees rows with FeesType 'G' are
        ' listed.
        ucbofillAdvanced("FeesId", "FeesName", "Fees where FeesType='G'", cboFees, conMember, True, True, False, False, "''", "Asc")
    End Sub
#End Region
    ''' <summary>
    ''' Puts the fee id list that viewReport sends into cboFees.Tag, first resetting it to "" so no
    ''' stale list survives. On -9999 it joins the Id of items 1 to Count-1 with ", "; for example
    ''' ids 5, 7 and 9 give "5, 7, 9". On -9998 it uses customCourseId from the last panel OK.
    ''' Otherwise it uses the single SelectedValue. The items must be DataRowViews with an Id
    ''' column.
    ''' </summary>
    Private Sub getFeesId()
        Dim strb As String = ""
        Dim drv As DataRowView
        cboFees.Tag = ""
        If cboFees.SelectedValue = -9999 Then
            For i As Integer = 1 To cboFees.Items.Count - 1

                If i = 1 Then
                    drv = cboFees.Items(i)
                    cboFees.Tag = drv("Id").ToString
                Else
                    drv = cboFees.Items(i)
                    cboFees.Tag += ", " & drv("Id").ToString
                End If

            Next
        ElseIf cboFees.SelectedValue = -9998 Then
            cboFees.Tag = customCourseId
        Else
            cboFees.Tag = cboFees.SelectedValue
        End If
    End Sub
    ''' <summary>
    ''' Configures the shared frmSelect and shows it modally; btnPopMember_Click reads the choice
    ''' from gSelectReturnId afterwards. The member list is filtered by whichever of category and
    ''' type is not on -9999. For example, category 3 with type on -9999 gives "FeesCategoryId=3",
    ''' and "1=1" keeps the WHERE valid when neither filter applies.
    ''' </summary>
    Private Sub selectMember()
        With frmSelect
            .LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
            .currTable = " Member  "
            .currOrderBy = "MemberName"
            .IsExtendedSearch = True
            .currLeft = Me.Location.X + 125
            .currTop = Me.Location.Y + 140
            .currConn = conMember
            If cboFeesCategory.SelectedValue <> -9999 And cboMemberType.SelectedValue <> -9999 Then
                .currWhere = "FeesCategoryId=" & cboFeesCategory.SelectedValue & " AND MemberTypeId=" & cboMemberType.SelectedValue
            ElseIf cboMemberType.SelectedValue <> -9999 And cboFeesCategory.SelectedValue = -9999 Then
                .currWhere = "MemberTypeId=" & cboMemberType.SelectedValue
            ElseIf cboMemberType.SelectedValue = -9999 And cboFeesCategory.SelectedValue <> -9999 Then
                .currWhere = "FeesCategoryId=" & cboFeesCategory.SelectedValue
            Else
                .currWhere = "1=1"
            End If
            .currFormHW(275, 600)
            .currCapName1 = "Member Name"
            .currCapName2 = "Membership No"
            .currColWidth(15, 17, 0, 0, 0, 0, 0, 0, 0, 0)
            .currCols = 4
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Fills the membership number and name boxes from the member's row. When no row is found, the
    ''' boxes keep their earlier text.
    ''' </summary>
    Private Sub loadMember(ByVal currentId As Int64)
        Dim sqlStr As String
        Dim dtMember As New DataTable
        sqlStr = "SELECT MemberId,MembershipNo,MemberName" & _
                " FROM Member" & _
                " WHERE MemberId=" & currentId
        dtMember = getDataTable(sqlStr, conMember, Nothing)
        If dtMember.Rows.Count > 0 Then
            txtMembershipNo.Text = dtMember.Rows(0).Item("MembershipNo").ToString
            txtName.Text = dtMember.Rows(0).Item("MemberName").ToString
        End If
    End Sub
    ''' <summary>
    ''' Runs the stored procedure, adds per-member Fine and Discount columns, patches null and
    ''' discount-adjusted amounts, and binds the result and header parameters to the RDLC. With no
    ''' rows it hides the viewer and shows a message instead.
    ''' </summary>
    Private Sub viewReport()
        Dim sqlstr As String
        Dim cmd As SqlCommand
        Dim adp As SqlDataAdapter

        Dim dtMemeberwise_DCB As New DataTable
        Dim dtfine As New DataTable
        Dim datasource As New ReportDataSource
        Dim datasource1 As New ReportDataSource
        Dim ds As New DataSet
        Dim Fine As String
        Dim CollectAmt As Decimal
        Dim Balance As Decimal
        Dim FeesCategoryName As String = ""
        Dim MemberTypeName As String = ""
        Dim FeesName As String = ""
        FeesId = ""
        ' Refreshes cboFees.Tag from the current fee selection before the parameters are built.
        getFeesId()
        ' Each filter on -9999 sends 0 and leaves its report caption empty; otherwise it sends the
        ' id and builds a caption such as "Fees Category: " plus the combo text.
        If cboFeesCategory.SelectedValue <> -9999 Then
            FeeCatagoryId = cboFeesCategory.SelectedValue
            FeesCategoryName = "Fees Category: " & cboFeesCategory.Text
        Else
            FeeCatagoryId = 0
        End If
        If cboMemberType.SelectedValue <> -9999 Then
            MemberTypeId = cboMemberType.SelectedValue
            MemberTypeName = "Member Type: " & cboMemberType.Text
        Else
            MemberTypeId = 0
        End If
        ' An empty name means no member is chosen, so any earlier id, including the -1 from
        ' refreshForm, is replaced by 0.
        If txtName.Text = "" Then
            MemberId = 0
        End If
        If cboFees.SelectedValue <> -9999 Then
            FeesName = "Fees: " & cboFees.Text
        End If
        cmd = New SqlCommand
        cmd.Connection = conMember
        cmd = New SqlCommand("SP_MEMBERWISE_DCB", conMember)
        cmd.CommandType = CommandType.StoredProcedure
        ' The date goes in as the picker's display text, so SQL Server converts it.
        cmd.Parameters.AddWithValue("@DateUpto", dtpDateUpto.Text)
        cmd.Parameters.AddWithValue("@MemberId", MemberId)
        cmd.Parameters.AddWithValue("@FeesCategoryId", FeeCatagoryId)
        cmd.Parameters.AddWithValue("@MemberTypeId", MemberTypeId)
        ' For a single fee or a custom pick this sends the Tag list, for example "12" or "12,30";
        ' on -9999 it sends FeesId, which was reset to "" above.
        If cboFees.SelectedValue <> -9999 Then

            cmd.Parameters.AddWithValue("@FeeId", cboFees.Tag)
        Else
            cmd.Parameters.AddWithValue("@FeeId", FeesId)
        End If
        adp = New SqlDataAdapter(cmd)
        ' Fill opens the connection itself when it is closed and returns it to its prior state.
        adp.Fill(dtMemeberwise_DCB)

        If dtMemeberwise_DCB.Rows.Count > 0 Then
            dtMemeberwise_DCB.Columns.Add("Fine", GetType(System.Decimal))
            dtMemeberwise_DCB.Columns.Add("Discount", GetType(System.Decimal))
            For i As Integer = 0 To dtMemeberwise_DCB.Rows.Count - 1
                ' For each member row, a second query sums Fine and Discount over non-cancelled
                ' collections billed up to the chosen date. With a fee selected, it joins
                ' FeesCollectionDet and limits the sum to the fee ids in cboFees.Tag.
                If cboFees.SelectedValue <> -9999 Then
                    sqlstr = "SELECT sum(FeesCollection.Fine) AS FINE, sum(FeesCollection.Discount) AS DISCOUNT, " & vbCrLf & _
                             "                                            FeesCollection.MemberId, Member.FeesCategoryId, Member.MemberTypeId" & vbCrLf & _
                             "                                            FROM FeesCollection " & vbCrLf & _
                             "                                            INNER JOIN  Member ON FeesCollection.MemberId = Member.MemberId " & vbCrLf & _
                             "                                            INNER JOIN FeesCollectionDet ON FeesCollection.BillNoId = FeesCollectionDet.BillNoId" & vbCrLf & _
                             "                                            WHERE (FeesCollection.MemberId = " & dtMemeberwise_DCB.Rows(i).Item("MemberId") & _
                             ") AND (FeesCollection.BillDate <= ' " & dtpDateUpto.Text & _
                             "  ') AND (FeesCollectionDet.FeesId in( " & cboFees.Tag & " )) and  (FeesCollection.CancelStatus = 'N')" & vbCrLf & _
                             "                                            group by FeesCollection.MemberId, Member.FeesCategoryId, Member.MemberTypeId"
                Else
                    sqlstr = "SELECT  SUM(FeesCollection.Fine) AS FINE, SUM(FeesCollection.Discount) AS DISCOUNT, FeesCollection.MemberId, Member.FeesCategoryId, Member.MemberTypeId" & vbCrLf & _
                             "                                            FROM   FeesCollection INNER JOIN" & vbCrLf & _
                             "                                            Member ON FeesCollection.MemberId = Member.MemberId" & vbCrLf & _
                             "                                            WHERE  (FeesCollection.MemberId = " & dtMemeberwise_DCB.Rows(i).Item("MemberId") & _
                             ") AND (FeesCollection.BillDate <= ' " & dtpDateUpto.Text & " ') and  (FeesCollection.CancelStatus = 'N')" & vbCrLf & _
                             "                                            GROUP BY FeesCollection.MemberId, Member.MemberTypeId, Member.FeesCategoryId"
                End If
                dtfine = getDataTable(sqlstr, conMember, Nothing)
                If dtfine.Rows.Count > 0 Then
                    dtMemeberwise_DCB.Rows(i).Item("Fine") = dtfine.Rows(0).Item("Fine")
                    dtMemeberwise_DCB.Rows(i).Item("Discount") = dtfine.Rows(0).Item("Discount")
                    ' When discount display is on, the discount is taken off the collection and
                    ' Balance is recomputed. Example: Demand 1000, CollectAmount 800 and Discount
                    ' 50 give CollectAmount 750 and Balance 250.
                    If chkShowDiscount.Checked = True Then
                        If Not IsDBNull(dtMemeberwise_DCB.Rows(i).Item("CollectAmount")) Then
                            CollectAmt = dtMemeberwise_DCB.Rows(i).Item("CollectAmount") - dtMemeberwise_DCB.Rows(i).Item("Discount")
                            dtMemeberwise_DCB.Rows(i).Item("CollectAmount") = CollectAmt
                            If Not IsDBNull(dtMemeberwise_DCB.Rows(i).Item("Demand")) Then
                                Balance = dtMemeberwise_DCB.Rows(i).Item("Demand") - dtMemeberwise_DCB.Rows(i).Item("CollectAmount")
                                dtMemeberwise_DCB.Rows(i).Item("Balance") = Balance
                            Else
                                ' A null Demand is set to 0.0 so the subtraction works, then
                                ' stored back as "0.00". Example: CollectAmount 300 gives Balance
                                ' -300.
                                dtMemeberwise_DCB.Rows(i).Item("Demand") = 0.0
                                Balance = dtMemeberwise_DCB.Rows(i).Item("Demand") - dtMemeberwise_DCB.Rows(i).Item("CollectAmount")
                                dtMemeberwise_DCB.Rows(i).Item("Balance") = Balance
                                dtMemeberwise_DCB.Rows(i).Item("Demand") = "0.00"
                            End If

                        End If

                    Else
                        ' Without discount display, a null Demand or CollectAmount is replaced
                        ' with "0.00" and Balance is left as the procedure returned it.
                        If IsDBNull(dtMemeberwise_DCB.Rows(i).Item("Demand")) Then
                            dtMemeberwise_DCB.Rows(i).Item("Demand") = "0.00"
                        End If
                        If IsDBNull(dtMemeberwise_DCB.Rows(i).Item("CollectAmount")) Then
                            dtMemeberwise_DCB.Rows(i).Item("CollectAmount") = "0.00"
                        End If
                    End If
                Else
                    ' With no collection rows for this member, Fine and Discount become "0.00" and
                    ' any null Demand or CollectAmount is zeroed.
                    Fine = "0.00"
                    dtMemeberwise_DCB.Rows(i).Item("Fine") = Fine
                    dtMemeberwise_DCB.Rows(i).Item("Discount") = Fine
                    If IsDBNull(dtMemeberwise_DCB.Rows(i).Item("Demand")) Then
                        dtMemeberwise_DCB.Rows(i).Item("Demand") = "0.00"
                    End If
                    If IsDBNull(dtMemeberwise_DCB.Rows(i).Item("CollectAmount")) Then
                        dtMemeberwise_DCB.Rows(i).Item("CollectAmount") = "0.00"
                    End If
                End If
                CollectAmt = 0

            Next
            Dim strCompany As String = ""
            Dim strAddress1 As String = " "
            Dim strAddress2 As String = " "
            Dim strAddress3 As String = " "
            Dim strAddress4 As String = " "
            Dim strAddress As String = ""
            Dim strPhone As String = ""
            Dim strFine As String = ""
            Dim strDiscount As String = ""
            Dim Count As Integer = 0

            ' Company details come from getRegistry. Each non-empty address part is added after a
            ' single space, and one trailing space closes the result; for example parts "A", "",
            ' "B", "" give " A B ".
            strCompany = getRegistry("COMPANYNAME")
            strAddress1 = getRegistry("ADDRESS")
            strAddress2 = getRegistry("ADDRESS2")
            strAddress3 = getRegistry("ADDRESS3")
            strAddress4 = getRegistry("ADDRESS4")
            strPhone = getRegistry("PHONE")
            If strAddress1 <> "" Then
                strAddress = strAddress & " " & strAddress1
            End If
            If strAddress2 <> "" Then
                strAddress = strAddress & " " & strAddress2
            End If
            If strAddress3 <> "" Then
                strAddress = strAddress & " " & strAddress3
            End If
            If strAddress4 <> "" Then
                strAddress = strAddress & " " & strAddress4
            End If

            If strAddress <> "" Then
                strAddress = strAddress & " "
            End If
            ' The report reads strDiscount and strFine as "S" when their boxes are ticked,
            ' otherwise as empty.
            If chkShowDiscount.Checked = True Then

                strDiscount = "S"
            End If
            If chkShowFine.Checked = True Then
                strFine = "S"
            End If
            ' strcount is "1" when no member name is set and "0" when the report is for one
            ' member.
            If txtName.Text = "" Then
                Count = 1
            Else
                Count = 0
            End If
            ' The data source name must match the dataset name in the RDLC. Clearing DataSources
            ' first means only this table is bound.
            datasource.Name = "dsMemberwise_DCB"
            ds.Tables.Add(dtMemeberwise_DCB)
            datasource.Value = ds.Tables(0)
            rvMemberwiseDCB.LocalReport.DataSources.Clear()
            ' ReportPath is set before SetParameters because LocalReport checks the parameter
            ' names against the loaded definition. Each name must exist in the RDLC, though their
            ' order in the array does not matter.
            rvMemberwiseDCB.LocalReport.ReportPath = reportPath & "rdlcMemberwise_DCB.rdlc"
            rvMemberwiseDCB.LocalReport.DataSources.Add(datasource)
            Dim s As New ReportParameter("strCompany", strCompany)
            Dim s1 As New ReportParameter("strAddress", strAddress)
            Dim s2 As New ReportParameter("strPhone", strPhone)
            Dim s3 As New ReportParameter("strCategoryType", FeesCategoryName)
            Dim s4 As New ReportParameter("strMemberType", MemberTypeName)
            Dim s5 As New ReportParameter("strFees", FeesName)
            Dim s6 As New ReportParameter("strFine", strFine)
            Dim s7 As New ReportParameter("strDiscount", strDiscount)
            Dim s8 As New ReportParameter("strcount", CStr(Count))
            rvMemberwiseDCB.LocalReport.SetParameters(New ReportParameter() {s, s8, s1, s2, s3, s4, s5, s6, s7})
            rvMemberwiseDCB.RefreshReport()
            rvMemberwiseDCB.Visible = True
        Else
            rvMemberwiseDCB.Visible = False
            uMsgE("No data for specified condition")
        End If
    End Sub
    ''' <summary>
    ''' Any failure during init goes to errorTrap instead of stopping the form from opening.
    ''' </summary>
    Private Sub frmMemberwise_DCB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            init()
            dtpDateUpto.Focus()
            rvMemberwiseDCB.Visible = False
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
#End Region
#Region "Events"
    ''' <summary>
    ''' Acts only while ActiveControl is set, so changes made while no control is active do nothing.
    ''' A new date hides the report and drops the saved custom fee pick.
    ''' </summary>
    Private Sub dtpDateUpto_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDateUpto.ValueChanged
        Try
            If IsNothing(ActiveControl) = False Then
                rvMemberwiseDCB.Visible = False
                contentDelete(clscustomarray.Fees)
                dtpDateUpto.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    ''' <summary>
    ''' The member picker is filtered by category, so a change clears the chosen member and sets
    ''' MemberId to 0.
    ''' </summary>
    Private Sub cboFeesCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFeesCategory.SelectedIndexChanged
        Try
            If IsNothing(ActiveControl) = False Then
                rvMemberwiseDCB.Visible = False
                cboFeesCategory.Focus()
                txtName.Clear()
                txtMembershipNo.Clear()
                MemberId = 0
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The member picker is filtered by type as well, so a change also clears the chosen member.
    ''' </summary>
    Private Sub cboMemberType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMemberType.SelectedIndexChanged
        Try
            If IsNothing(ActiveControl) = False Then
                rvMemberwiseDCB.Visible = False
                cboMemberType.Focus()
                txtName.Clear()
                txtMembershipNo.Clear()
                MemberId = 0
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' On -9998 the panel opens: listCheck re-ticks the previous pick before the contentDelete
    ''' below removes its row, and the fine and discount boxes are unticked and disabled. On any
    ''' other value the panel closes, the controls are re-enabled, and the two boxes are enabled
    ''' only for -9999.
    ''' </summary>
    Private Sub cboFees_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFees.SelectedIndexChanged
        Try
            If IsNothing(ActiveControl) = False Then
                ctrl = cboFees
                If (cboFees.SelectedValue = -9998) Then
                    chkCustomSelectAll.Checked = False
                    listCheck(clscustomarray.Fees, cboFees)
                    showSelectCustom(cboFees)
                    cmbString = clscustomarray.Fees
                    cboFees.Focus()
                    chkShowDiscount.Checked = False
                    chkShowDiscount.Enabled = False
                    chkShowFine.Checked = False
                    chkShowFine.Enabled = False
                Else
                    If IsNothing(arrayId) = False Then
                        Array.Clear(arrayId, 0, arrayId.Length)
                    End If
                    pnlCustom.Visible = False
                    uEnableControls(True, dtpDateUpto, cboFeesCategory, cboMemberType, _
                        cboFees, btnView, btnRefresh, btnClose)
                    contentDelete(clscustomarray.Fees)
                    If cboFees.SelectedValue = -9999 Then
                        chkShowDiscount.Enabled = True
                        chkShowFine.Enabled = True
                    Else
                        chkShowDiscount.Enabled = False
                        chkShowFine.Enabled = False
                    End If
                    chkShowFine.Checked = False
                    chkShowDiscount.Checked = False
                End If
                rvMemberwiseDCB.Visible = False
                contentDelete(clscustomarray.Fees)
                cboMemberType.Focus()
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub
    Private Sub btnPopMember_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopMember.Click
        Try
            rvMemberwiseDCB.Visible = False
            selectMember()
            ' A return id of -1 leaves the current member unchanged; any other id becomes MemberId
            ' and fills the member boxes.
            If gSelectReturnId <> -1 Then
                MemberId = gSelectReturnId
                loadMember(MemberId)
                cboFees.Focus()
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Any change to this box hides the report, so View must be pressed again.
    ''' </summary>
    Private Sub chkShowFine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowFine.CheckedChanged
        Try
            rvMemberwiseDCB.Visible = False
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Any change to this box hides the report, so the shown figures never disagree with the box.
    ''' </summary>
    Private Sub chkShowDiscount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowDiscount.CheckedChanged
        Try
            rvMemberwiseDCB.Visible = False
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' reportPath is rebuilt from the startup folder on every click before the report is built.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            reportPath = Application.StartupPath & "\\Rdlc\\"
            viewReport()
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The wait cursor is shown while refreshForm reloads the combos.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            refreshForm()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.Close()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Enter (key value 13) moves the focus along date, then category, type, fees and finally View.
    ''' </summary>
    Private Sub dtpDateUpto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpDateUpto.KeyDown
        If e.KeyValue = 13 Then
            cboFeesCategory.Focus()
        End If
    End Sub

    Private Sub cboFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFeesCategory.KeyDown
        If e.KeyValue = 13 Then
            cboMemberType.Focus()
        End If
    End Sub

    Private Sub cboMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMemberType.KeyDown
        If e.KeyValue = 13 Then
            cboFees.Focus()
        End If
    End Sub

    Private Sub cboFees_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFees.KeyDown
        If e.KeyValue = 13 Then
            btnView.Focus()
        End If
    End Sub
#Region " Custom Control Events"
    ''' <summary>
    ''' With chkLod at 0, ticks or unticks every list item to match the box. With chkLod at 1 the
    ''' change only reflects lstCustom_ItemCheck, so the items are left as they are. The flag always
    ''' ends at 0.
    ''' </summary>
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Try
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked = True Then
                    For Cnt As Integer = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items(Cnt).Checked = True
                    Next
                Else
                    For Cnt As Integer = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items(Cnt).Checked = False
                    Next
                End If
            End If
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the ticked ids: with at least one ticked, it replaces the saved Fees row and refreshes
    ''' cboFees.Tag. With none ticked, the combo returns to -9999 and the saved row is dropped. When
    ''' select-all is ticked, the Tag is computed on -9998 and the combo then ends on -9999 with
    ''' select-all unticked.
    ''' </summary>
    Private Sub btnCustomOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomOK.Click
        Try
            customOKk()
            If index > 0 Then
                If cmbString = clscustomarray.Fees Then
                    contentDelete(clscustomarray.Fees)
                    customAdd(clscustomarray.Fees, strarray)
                    getFeesId()
                End If
            Else
                ctrl.SelectedValue = -9999L
                If cmbString = clscustomarray.Fees Then
                    contentDelete(clscustomarray.Fees)
                    getFeesId()
                End If
            End If
            If chkCustomSelectAll.Checked = True Then
                ctrl.SelectedValue = -9998L
                If cmbString = clscustomarray.Fees Then
                    getFeesId()
                End If
                ctrl.SelectedValue = -9999L
                chkCustomSelectAll.Checked = False
            End If
            ctrl.Focus()
            pnlCustom.Visible = False
            If ctrl.Name = "cboFees" Then
                uEnableControls(True, dtpDateUpto, cboFeesCategory, cboMemberType, _
                        cboFees, btnView, btnRefresh, btnClose)
            End If
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try

    End Sub

    ''' <summary>
    ''' Closes the panel and re-enables the controls. doCheck becomes 1 only if a row saved under
    ''' cmbString exists in Name, column 0. When none exists, a cancelled first pick returns the
    ''' combo to -9999, and an empty table sets cboFees to -9999 directly.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        pnlCustom.Visible = False
        uEnableControls(True, dtpDateUpto, cboFeesCategory, cboMemberType, _
                        cboFees, btnView, btnRefresh, btnClose)
        Dim doCheck As Integer
        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                If dsCustom.Tables(0).Rows(i)(0) = cmbString Then
                    doCheck = 1
                End If
            Next
        Else
            cboFees.SelectedValue = -9999L
        End If

        If dsCustom.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsCustom.Tables(0).Rows.Count - 1
                If dsCustom.Tables(0).Rows(i)(0) = cmbString Then
                    doCheck = 1
                End If
            Next
        Else
            cboFees.SelectedValue = -9999L
        End If

        If doCheck = 0 Then
            ctrl.Focus()
            If cmbString = clscustomarray.Fees AndAlso ctrl.SelectedIndex = -1 Then
                contentDelete(clscustomarray.Fees)
            End If
            ctrl.SelectedValue = -9999L
        End If
        chkCustomSelectAll.Checked = False
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's Checked property changes, so e.NewValue is used for the
    ''' item being changed and Checked for the others. An unticked item (NewValue 0,
    ''' CheckState.Unchecked) unticks select-all with chkLod set so the other items stay ticked.
    ''' When all are ticked, select-all is ticked. Example: three items, two ticked, and the user
    ''' ticks the third, so select-all becomes ticked.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Try
            For i As Integer = 0 To lstCustom.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = 0 Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                Else
                    If lstCustom.Items(i).Checked <> True Then
                        chkLod = 1
                        chkCustomSelectAll.Checked = False
                        chkLod = 0
                        Exit Sub
                    End If
                End If
            Next
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            errorTrap(ex.Message, "Item")
        End Try
    End Sub

#End Region
#End Region


End Class
