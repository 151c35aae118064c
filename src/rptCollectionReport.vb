' Shows a fees collection report: the user sets filters (bill date range, member type, fees
' category, payment mode, cancel status), and view() turns them into a SQL WHERE clause and fills
' dgvCollection with one row per bill, followed by a bold totals row. When chkShowMisc is ticked,
' a second SELECT over MiscFeesCollection is added to the same query text, and its table is listed
' below the first with its own totals. Choosing -9998 in either filter combo opens pnlCustom, a
' checklist whose ticked ids are kept as a comma list in strSelMembType or strSelFeesCtgy and
' applied as an IN(...) filter. Every filter change clears the grid, so the rows on screen always
' match the current filters. The show-column checkboxes call initGrid, which rebuilds the columns.
' Through IObserver.update, the combos are refilled when another part of the program sends a
' message.
Imports System.Windows.Forms.DateTimePicker
Imports System.Data.SqlClient

Public Class rptCollectionReport : Implements IObserver

    ''' <summary>
    ''' Column indexes of dgvCollection. They index the Header array in initGrid and the width list
    ''' in informCaption, so the thirteen positions must stay in this order in both places.
    ''' </summary>
    Private Const cxSlNo = 0
    Private Const cxBillNo = 1
    Private Const cxDateTime = 2
    Private Const cxName = 3
    Private Const cxMembNo = 4
    Private Const cxInfo4 = 5
    Private Const cxInfo5 = 6
    Private Const cxInfo6 = 7
    Private Const cxpaymode = 8
    Private Const cxAmount = 9
    Private Const cxFine = 10
    Private Const cxDiscount = 11
    Private Const cxTotal = 12

    ''' <summary>
    ''' Holds the result of the most recent view() call and is replaced each time view() runs.
    ''' </summary>
    Public ds As DataSet = New DataSet
    ''' <summary>
    ''' "YES"/"NO" flags, reset to "NO" and then set by informCaption every time the grid is built,
    ''' recording which optional columns and the misc option are on.
    ''' </summary>
    Public strInfo4 As String
    Public strInfo5 As String
    Public strInfo6 As String
    Public strFine As String
    Public strDiscount As String
    Public strMisc As String
    Public strModeofPayment As String

    ''' <summary>
    ''' The combo that last opened the custom panel; OK, Cancel and the panel positioning act on it.
    ''' </summary>
    Private ctrl As ComboBox
    ''' <summary>
    ''' Ids of the ticked custom items, filled from slot 0 by customOK; index holds how many slots
    ''' are in use.
    ''' </summary>
    Private idArray(300) As Integer
    ''' <summary>
    ''' "MemberType" or "FeesCategory", depending on which combo opened the panel; btnCustomOK and
    ''' btnCustomCancel use it to pick which comma list to update.
    ''' </summary>
    Private cmbString As String
    Private strSelMembType As String
    Private strSelFeesCtgy As String
    Private index As Integer
    ''' <summary>
    ''' Guard flag: code sets it to 1 while it changes chkCustomSelectAll itself, so that handler
    ''' does not tick or untick every list item.
    ''' </summary>
    Private chkLod As Integer

    Private Sub init()
        initForm()
    End Sub

    ''' <summary>
    ''' The combos are filled before refreshFrm sets them to -9999, and listLod builds the list
    ''' columns before listCheck ever adds items.
    ''' </summary>
    Private Sub initForm()
        Call initCombo()
        Call listLod()
        Call refreshFrm()
        Call mdlForm.showTitleIcon(Me)
    End Sub

    ''' <summary>
    ''' Restores every filter to its default. Setting these controls fires their change handlers,
    ''' which only clear the grid. initGrid then runs with the show checkboxes unticked, so the
    ''' optional fine and discount columns start hidden.
    ''' </summary>
    Private Sub refreshFrm()
        dgvCollection.Rows.Clear()
        chkBillDate.Checked = False
        dtpFromDOJ.Value = Date.Now
        dtpToDOJ.Value = Date.Now
        cboMemberType.SelectedValue = -9999L
        cboFeesCategory.SelectedValue = -9999L
        rdbAll.Checked = True
        rdbPMAll.Checked = True
        chkShowDisc.Checked = False
        chkShowFine.Checked = False
        chkShowMisc.Checked = False
        dgvCollection.Rows.Clear()
        chkBillDate.Focus()
        Call initGrid()
        ' Drops any custom list selections so the next view() has no IN filters.
        strSelFeesCtgy = "" : strSelMembType = ""
        chkCustomSelectAll.Checked = False
    End Sub

    ''' <summary>
    ''' An empty wMsg refills both combos; "&lt;MEMBERTYPE&gt;" or "&lt;FEESCATEGORY&gt;" refills
    ''' only the matching one, which is how update() passes messages through. The current value is
    ''' saved before the refill and restored after it, falling back to -9999 when it is -1 or
    ''' Nothing.
    ''' </summary>
    Private Sub initCombo(Optional ByVal wMsg As String = "")
        Dim xVal As Long
        If wMsg = "" Or wMsg = "<MEMBERTYPE>" Then
            xVal = cboMemberType.SelectedValue
            Call ucbofillAdvanced("MemberTypeId", "MemberType", "MemberTypeMaster", cboMemberType, conMember, True, True, False, False, "''", "Asc")
            cboMemberType.SelectedValue = xVal
            If cboMemberType.SelectedValue = -1L Or cboMemberType.SelectedValue = Nothing Then cboMemberType.SelectedValue = -9999L
        End If
        If wMsg = "" Or wMsg = "<FEESCATEGORY>" Then
            xVal = cboFeesCategory.SelectedValue
            Call ucbofillAdvanced("FeesCategoryId", "FeesCategory", "FeesCategoryMaster", cboFeesCategory, conMember, True, True, False, False, "''", "Asc")
            cboFeesCategory.SelectedValue = xVal
            If cboFeesCategory.SelectedValue = -1L Or cboFeesCategory.SelectedValue = Nothing Then cboFeesCategory.SelectedValue = -9999L
        End If
    End Sub

    ''' <summary>
    ''' Clears all columns and therefore every row, so view() must always run after this, never
    ''' before it.
    ''' </summary>
    Private Sub initGrid()
        Dim Header(12) As String
        dgvCollection.Columns.Clear()
        dgvCollection.RowHeadersVisible = False
        dgvCollection.AllowUserToAddRows = False
        dgvCollection.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgvCollection.AllowUserToResizeRows = False
        dgvCollection.AllowUserToResizeColumns = False
        dgvCollection.AllowUserToDeleteRows = True
        Header(cxSlNo) = "Sl.No." : Header(cxBillNo) = "Bill No." : Header(cxDateTime) = "Date & Time" : Header(cxName) = "Name" : Header(cxMembNo) = "Mem.No."
        Header(cxInfo4) = "Informatiom4" : Header(cxInfo5) = "Informatiom5" : Header(cxInfo6) = "Informatiom6"
        Header(cxpaymode) = "Mode" : Header(cxAmount) = "Total" : Header(cxFine) = "Fine" : Header(cxDiscount) = "Discount" : Header(cxTotal) = "Net Amount"

        Call uDgdfillHeader(dgvCollection, Header)
        ' Runs after the headers exist, because informCaption overwrites the three information
        ' headers and sets every column width.
        Call informCaption()
        Call udgdColumnAlign(dgvCollection, DataGridViewContentAlignment.MiddleLeft, {cxBillNo, cxDateTime, cxName, cxInfo4, cxInfo5, cxInfo6})
        Call udgdColumnAlign(dgvCollection, DataGridViewContentAlignment.MiddleRight, {cxAmount, cxFine, cxDiscount, cxTotal})
        Call udgdColumnAlign(dgvCollection, DataGridViewContentAlignment.MiddleCenter, {cxSlNo, cxMembNo, cxpaymode})

        dgvCollection.ColumnHeadersDefaultCellStyle.Font = New Font("Tahoma", 9.25, FontStyle.Bold)
        dgvCollection.AllowUserToResizeRows = False
        ' All thirteen columns are made unsortable, so the totals row added by view() stays below
        ' the bill rows it sums.
        Call udgdColumnNotSortable(dgvCollection, {cxSlNo, cxBillNo, cxDateTime, cxName, cxMembNo, cxpaymode, cxInfo4, cxInfo5, cxInfo6, cxAmount, cxFine, cxDiscount, cxTotal})

    End Sub

    ''' <summary>
    ''' Captions and visibility of the three information columns come from getRegistry; the mode,
    ''' fine and discount columns follow their checkboxes. Each optional column gets a width weight
    ''' of 1 when shown and 0 when not. Example: with everything off, the weights are 0.6, 0.6, 1.2,
    ''' 1.5, 0.6, 0, 0, 0, 0, 1, 0, 0, 1.
    ''' </summary>
    Private Sub informCaption()
        ' Indexes 0 to 11 cover every optional column; Net Amount at index 12 always gets a fixed
        ' weight of 1.
        Dim wVisible(11) As Integer
        strInfo4 = "NO" : strInfo5 = "NO" : strInfo6 = "NO" : strFine = "NO" : strDiscount = "NO" : strMisc = "NO" : strModeofPayment = "NO"
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")
        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")

        dgvCollection.Columns(cxInfo4).HeaderText = gInfo4Caption
        dgvCollection.Columns(cxInfo5).HeaderText = gInfo5Caption
        dgvCollection.Columns(cxInfo6).HeaderText = gInfo6Caption
        If gShowInfo4 = True Then wVisible(cxInfo4) = 1 : strInfo4 = "YES" Else wVisible(cxInfo4) = 0
        If gShowInfo5 = True Then wVisible(cxInfo5) = 1 : strInfo5 = "YES" Else wVisible(cxInfo5) = 0
        If gShowInfo6 = True Then wVisible(cxInfo6) = 1 : strInfo6 = "YES" Else wVisible(cxInfo6) = 0
        If chkModeofPayment.Checked = True Then wVisible(cxpaymode) = 1 : strModeofPayment = "YES" Else wVisible(cxpaymode) = 0
        If chkShowFine.Checked = True Then wVisible(cxFine) = 1 : strFine = "YES" Else wVisible(cxFine) = 0
        If chkShowDisc.Checked = True Then wVisible(cxDiscount) = 1 : strDiscount = "YES" Else wVisible(cxDiscount) = 0
        ' Misc has no column of its own; it only sets the flag, and view() reads chkShowMisc
        ' directly.
        If chkShowMisc.Checked = True Then strMisc = "YES" Else strMisc = "NO"
        Call uDgdSetColumnWidthAuto(dgvCollection, {0.6, 0.6, 1.2, 1.5, 0.6, wVisible(cxInfo4), wVisible(cxInfo5), wVisible(cxInfo6), wVisible(cxpaymode), 1, wVisible(cxFine), wVisible(cxDiscount), 1})

    End Sub

    ''' <summary>
    ''' Fails only when the date filter is on and To is before From. A same-day range gives a
    ''' DateDiff of 0 and passes; From on the 10th and To on the 9th gives -1 and is rejected.
    ''' </summary>
    Private Function isViewable()
        If chkBillDate.Checked = True And DateDiff(DateInterval.Day, dtpFromDOJ.Value, dtpToDOJ.Value) < 0 Then
            uMsgE("To date should be greater than From date")
            isViewable = False
        Else
            isViewable = True
        End If
    End Function

    ''' <summary>
    ''' Three columns: the check box, a zero-width Id column and Name. listCheck and customOK both
    ''' read SubItems(1) as the id.
    ''' </summary>
    Private Sub listLod()
        lstCustom.Columns.Clear()
        lstCustom.CheckBoxes = True
        lstCustom.Columns.Add("Select", 18) : lstCustom.Columns.Add("Id", 0) : lstCustom.Columns.Add("Name", 155)
        lstCustom.GridLines = True
        lstCustom.MultiSelect = False
        lstCustom.FullRowSelect = True
        lstCustom.View = System.Windows.Forms.View.Details
        lstCustom.HeaderStyle = ColumnHeaderStyle.None
    End Sub

    ''' <summary>
    ''' Joins the first index entries with commas. For example, idArray starting 3, 7 with index 2
    ''' gives "3,7". With index 0 nothing is assigned, but btnCustomOK only calls this when index
    ''' &gt; 0.
    ''' </summary>
    Function customAdd(ByVal value() As Integer)
        Dim str As String
        Dim i As Integer
        For i = 0 To index - 1
            If i = 0 Then str = value(i) Else str = str & "," & value(i)
        Next
        Return str
    End Function

    ''' <summary>
    ''' Rebuilds idArray from scratch on each call: every slot is cleared and each ticked item's id
    ''' text is stored in list order.
    ''' </summary>
    Private Sub customOK()
        Dim i As Integer
        Array.Clear(idArray, 0, idArray.Length)
        index = 0
        For i = 0 To lstCustom.Items.Count - 1
            If lstCustom.Items.Item(i).Checked = True Then
                idArray(index) = lstCustom.Items.Item(i).SubItems.Item(1).Text
                index = index + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the panel just below the combo that opened it.
    ''' </summary>
    Private Sub showSelectCustom(ByVal cbo As ComboBox)
        pnlCustom.Visible = True
        pnlCustom.Location = New Point(cbo.Left + GroupBox1.Left, cbo.Top + cbo.Height)
    End Sub

    ''' <summary>
    ''' Copies the combo's items into the list, skipping the first two: the first field becomes the
    ''' Id subitem and the second the Name. The comma list in Name then re-ticks matching ids, so a
    ''' previous custom choice reappears; for example, "3,7" ticks the items with ids 3 and 7.
    ''' </summary>
    Public Sub listCheck(ByVal Name As String, ByVal cbo As ComboBox)
        Dim i As Integer : Dim j As Integer : Dim cellStr As Array
        Dim lvItem As ListViewItem
        lstCustom.Items.Clear()
        For i = 2 To cbo.Items.Count - 1
            lvItem = New ListViewItem
            lvItem.SubItems.Add(cbo.Items(i).Item(0))
            lvItem.SubItems.Add(cbo.Items(i).Item(1))
            lstCustom.Items.Add(lvItem)
        Next
        If Name <> "" Then
            cellStr = Split(Name, ",")
            For i = 0 To cellStr.Length - 1
                For j = 0 To lstCustom.Items.Count - 1
                    If cellStr(i) = lstCustom.Items(j).SubItems.Item(1).Text Then
                        lstCustom.Items(j).Checked = True
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' The WHERE clause starts as "WHERE 1=1" so that each active filter can simply append " AND
    ''' ...".
    ''' </summary>
    Private Sub view()
        Dim cmd As New SqlCommand
        Dim adp As New SqlDataAdapter
        Dim dtb As New DataTable
        Dim wfooter As Integer
        Dim wStr As String
        Dim row As Integer
        Dim i As Integer
        Dim subtotal1 As Double
        Dim subtotal2 As Double
        Dim subtotal3 As Double
        Dim subtotal4 As Double

        Dim WhereCond As String
        Dim WhereMisCond As String
        WhereCond = "WHERE 1=1"
        WhereMisCond = "WHERE 1=1"
        dgvCollection.Rows.Clear()

        If chkBillDate.Checked = True Then
            WhereCond = WhereCond + " AND BillDate >= '" + dtpFromDOJ.Value.ToShortDateString + "' AND BillDate <= '" + dtpToDOJ.Value.ToShortDateString + "'"
        End If

        ' -9999 and -9998 both skip the single-id filter; with -9998 the IN list from the custom
        ' panel is used instead, once it has been set.
        If cboMemberType.SelectedValue <> -9999L And cboMemberType.SelectedValue <> -9998L Then
            WhereCond = WhereCond & " AND MemberTypeId=" & cboMemberType.SelectedValue
        End If
        If strSelMembType <> "" Then
            WhereCond = WhereCond & " AND MemberTypeId IN(" & strSelMembType & ")"
        End If
        If cboFeesCategory.SelectedValue <> -9999L And cboFeesCategory.SelectedValue <> -9998L Then
            WhereCond = WhereCond & " AND FeesCategoryId=" & cboFeesCategory.SelectedValue
            WhereMisCond = WhereMisCond & " AND FeesCategoryId=" & cboFeesCategory.SelectedValue
        End If
        If strSelFeesCtgy <> "" Then
            WhereCond = WhereCond & " AND FeesCategoryId IN(" & strSelFeesCtgy & ")"
            WhereMisCond = WhereMisCond & " AND FeesCategoryId IN(" & strSelFeesCtgy & ")"
        End If
        ' rdbPMAll adds no condition. Each other payment radio adds one code, and these C, Q, B
        ' and U codes match the text mapping in the display loop below.
        If rdbPMCash.Checked = True Then
            WhereCond = WhereCond + " AND PaymentMode='C'"
            WhereMisCond = WhereMisCond + " AND PaymentMode='C'"
        End If
        If rdbPMCheque.Checked = True Then
            WhereCond = WhereCond + " AND PaymentMode='Q'"
            WhereMisCond = WhereMisCond + " AND PaymentMode='Q'"
        End If
        If rdbPMBank.Checked = True Then
            WhereCond = WhereCond + " AND PaymentMode='B'"
            WhereMisCond = WhereMisCond + " AND PaymentMode='B'"
        End If
        If rdbPMUPI.Checked = True Then
            WhereCond = WhereCond + " AND PaymentMode='U'"
            WhereMisCond = WhereMisCond + " AND PaymentMode='U'"
        End If
        ' rdbAll adds no condition; the other two radios restrict the result to cancelled or
        ' non-cancelled bills.
        If rdbCancelled.Checked = True Then
            WhereCond = WhereCond + " AND CancelStatus='Y'"
            WhereMisCond = WhereMisCond + " AND CancelStatus='Y'"
        End If
        If rdbNCancelled.Checked = True Then
            WhereCond = WhereCond + " AND CancelStatus='N'"
            WhereMisCond = WhereMisCond + " AND CancelStatus='N'"
        End If
        wStr = "SELECT BillNoId,BillNo,BillDate+' '+BillTime AS BillDate,MemberName,MembershipNo,Information4,Information5,Information6,TotalAmount,Fine,Discount,BillAmount,PaymentMode FROM FeesCollection AS FC INNER JOIN Member AS M ON FC.MemberId=M.MemberId " + WhereCond
        ' The misc rows return Fine and Discount as 0.00 so the same display code can read them,
        ' and take FC.Name when the left join finds no member.
        If chkShowMisc.Checked = True Then
            wStr = wStr + " SELECT BillNoId,BillNo,BillDate+' '+BillTime AS BillDate,ISNULL(MemberName,FC.Name) AS MemberName,MembershipNo,Information4,Information5, Information6,TotalAmount,0.00 AS Fine,0.00 AS Discount,BillAmount,PaymentMode FROM MiscFeesCollection AS FC LEFT JOIN Member AS M ON FC.MemberId=M.MemberId " + WhereCond
        End If
        Me.ds = getDataSet(wStr, Nothing, Nothing)
        dtb = ds.Tables(0)
        ' Runs once for the main table and a second time only when ds has exactly two tables;
        ' wfooter marks that the second pass has started.
        Do
            For i = 0 To dtb.Rows.Count - 1
                dgvCollection.Rows.Add()
                row = dgvCollection.RowCount - 1
                ' The serial number restarts at 1 for the misc table because i restarts.
                dgvCollection.Item(cxSlNo, row).Value = i + 1
                dgvCollection.Item(cxBillNo, row).Value = dtb.Rows(i)("BillNo")
                dgvCollection.Item(cxDateTime, row).Value = dtb.Rows(i)("BillDate")
                dgvCollection.Item(cxName, row).Value = dtb.Rows(i)("MemberName")
                dgvCollection.Item(cxMembNo, row).Value = dtb.Rows(i)("MembershipNo")
                dgvCollection.Item(cxInfo4, row).Value = dtb.Rows(i)("Information4")
                dgvCollection.Item(cxInfo5, row).Value = dtb.Rows(i)("Information5")
                dgvCollection.Item(cxInfo6, row).Value = dtb.Rows(i)("Information6")
                ' A code other than these four leaves the Mode cell empty.
                If dtb.Rows(i)("PaymentMode") = "C" Then
                    dgvCollection.Item(cxpaymode, row).Value = "Cash"
                ElseIf dtb.Rows(i)("PaymentMode") = "B" Then
                    dgvCollection.Item(cxpaymode, row).Value = "Bank"
                ElseIf dtb.Rows(i)("PaymentMode") = "Q" Then
                    dgvCollection.Item(cxpaymode, row).Value = "Cheque"
                ElseIf dtb.Rows(i)("PaymentMode") = "U" Then
                    dgvCollection.Item(cxpaymode, row).Value = "UPI"
                End If

                dgvCollection.Item(cxAmount, row).Value = dtb.Rows(i)("TotalAmount")
                dgvCollection.Item(cxFine, row).Value = dtb.Rows(i)("Fine")
                dgvCollection.Item(cxDiscount, row).Value = dtb.Rows(i)("Discount")
                dgvCollection.Item(cxTotal, row).Value = dtb.Rows(i)("BillAmount")
                ' These four subtotals become the bold totals row for the current table.
                subtotal1 = subtotal1 + dtb.Rows(i)("TotalAmount")
                subtotal2 = subtotal2 + dtb.Rows(i)("Fine")
                subtotal3 = subtotal3 + dtb.Rows(i)("Discount")
                subtotal4 = subtotal4 + dtb.Rows(i)("BillAmount")
            Next i
            ' RowCount counts every row added so far. On the second pass, a totals row is
            ' therefore added even for an empty misc table, as long as the first pass added rows.
            If dgvCollection.RowCount > 0 Then
                dgvCollection.Rows.Add()
                dgvCollection.Item(cxAmount, dgvCollection.RowCount - 1).Style.Font = New Font(dgvCollection.Font, FontStyle.Bold)
                dgvCollection.Item(cxFine, dgvCollection.RowCount - 1).Style.Font = New Font(dgvCollection.Font, FontStyle.Bold)
                dgvCollection.Item(cxDiscount, dgvCollection.RowCount - 1).Style.Font = New Font(dgvCollection.Font, FontStyle.Bold)
                dgvCollection.Item(cxTotal, dgvCollection.RowCount - 1).Style.Font = New Font(dgvCollection.Font, FontStyle.Bold)
                dgvCollection.Item(cxAmount, dgvCollection.RowCount - 1).Value = subtotal1
                dgvCollection.Item(cxFine, dgvCollection.RowCount - 1).Value = subtotal2
                dgvCollection.Item(cxDiscount, dgvCollection.RowCount - 1).Value = subtotal3
                dgvCollection.Item(cxTotal, dgvCollection.RowCount - 1).Value = subtotal4
            End If
            If ds.Tables.Count <> 2 Then Exit Do
            If wfooter = 0 Then
                dtb = ds.Tables(1)
                ' Reset so the misc totals cover only misc bills.
                subtotal1 = 0 : subtotal2 = 0 : subtotal3 = 0 : subtotal4 = 0
                wfooter = 1
            Else
                Exit Do
            End If
        Loop
        ' Shown only when neither pass added any rows.
        If dgvCollection.RowCount = 0 Then uMsgE("No data for specified condition")
    End Sub

    ''' <summary>
    ''' Any exception while loading is passed to errorTrap instead of being raised.
    ''' </summary>
    Private Sub frmCollectionReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call init()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' initGrid runs before view() so the columns reflect the current show checkboxes and the old
    ''' rows are removed.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            If isViewable() Then
                Call initGrid()
                Call view()
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' The preview is shown modeless and brought to the front; it opens only when the grid has
    ''' rows, which the filter handlers reset to none whenever a filter changes.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If dgvCollection.RowCount > 0 Then
                frmCollectionPreview.Show()
                frmCollectionPreview.BringToFront()
            Else
                uMsgE("No data to print")
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            refreshFrm()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilding the grid removes its rows, so the user must press View again to see results with
    ''' the new column.
    ''' </summary>
    Private Sub chkShowFine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowFine.CheckedChanged
        Try
            initGrid()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub chkShowDisc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowDisc.CheckedChanged
        Try
            initGrid()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Changing any filter empties the grid, so a print can never use rows that came from the
    ''' earlier filters.
    ''' </summary>
    Private Sub chkBillDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBillDate.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dtpFromDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFromDOJ.ValueChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub dtpToDOJ_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpToDOJ.ValueChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' -9998 opens the custom panel pre-ticked from the stored list. Any other value discards that
    ''' list and hides the panel.
    ''' </summary>
    Private Sub cboMemberType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMemberType.SelectedIndexChanged
        Try
            dgvCollection.Rows.Clear()
            ctrl = cboMemberType
            If cboMemberType.SelectedValue = -9998L Then
                listCheck(strSelMembType, cboMemberType)
                showSelectCustom(cboMemberType)
                cmbString = "MemberType"
                ctrl.Focus()
            Else
                strSelMembType = ""
                pnlCustom.Visible = False
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the fees category combo the same way as the member type combo, with its own stored
    ''' list.
    ''' </summary>
    Private Sub cboFeesCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFeesCategory.SelectedIndexChanged
        Try
            dgvCollection.Rows.Clear()
            ctrl = cboFeesCategory
            If cboFeesCategory.SelectedValue = -9998L Then
                listCheck(strSelFeesCtgy, cboFeesCategory)
                showSelectCustom(cboFeesCategory)
                cmbString = "FeesCategory"
                ctrl.Focus()
            Else
                strSelFeesCtgy = ""
                pnlCustom.Visible = False
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Like every other filter handler here, this only clears the grid.
    ''' </summary>
    Private Sub rdbPMAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPMAll.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbPMCash_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPMCash.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbPMCheque_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbPMCheque.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAll.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbCancelled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCancelled.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub rdbNCancelled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbNCancelled.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub chkShowMisc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowMisc.CheckedChanged
        Try
            dgvCollection.Rows.Clear()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Passes key presses to nextControlOnKeyDown for keyboard navigation between controls.
    ''' </summary>
    Private Sub rptCollectionReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call nextControlOnKeyDown(e, Me)
    End Sub

    ''' <summary>
    ''' Only wMsg is used; it chooses which combo initCombo refills.
    ''' </summary>
    Sub update(ByVal wMsg As String, ByVal wParam As String, ByVal lParam As String, ByVal sendby As String) Implements IObserver.update
        Call initCombo(wMsg)
    End Sub

    ''' <summary>
    ''' When items are ticked, their comma list is stored and the combo stays at -9998, so view()
    ''' filters with IN(...). When nothing is ticked, the combo is set back to -9999, which through
    ''' SelectedIndexChanged also clears the stored list and hides the panel.
    ''' </summary>
    Private Sub btnCustomOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomOK.Click
        Try
            Call customOK()
            If index > 0 Then
                If cmbString = "FeesCategory" Then
                    strSelFeesCtgy = customAdd(idArray)
                ElseIf cmbString = "MemberType" Then
                    strSelMembType = customAdd(idArray)
                End If
            Else
                ctrl.SelectedValue = -9999L
            End If
            ' When everything is ticked, no filter is needed, so the combo is reset to -9999.
            ' Unticking select-all here without the chkLod guard also unticks every list item.
            If chkCustomSelectAll.Checked = True Then ctrl.SelectedValue = -9999L : chkCustomSelectAll.Checked = False
            pnlCustom.Visible = False
            ctrl.Focus()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when chkLod is 0, that is, when the user clicked the box, and then ticks or
    ''' unticks every item; each change in turn raises lstCustom_ItemCheck.
    ''' </summary>
    Private Sub chkCustomSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomSelectAll.CheckedChanged
        Dim i As Integer
        Try
            If chkLod = 0 Then
                If chkCustomSelectAll.Checked = True Then
                    For i = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items.Item(i).Checked = True
                    Next
                Else
                    For i = 0 To lstCustom.Items.Count - 1
                        lstCustom.Items.Item(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel keeps a custom list that was already stored, leaving the combo at -9998. With no
    ''' stored list, the combo goes back to -9999 and the panel's items are removed.
    ''' </summary>
    Private Sub btnCustomCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomCancel.Click
        Dim i As Integer
        Dim iLim As Integer
        Dim chkCanSelMembType As Integer
        Dim chkCanSelFeesCtgy As Integer
        Try
            pnlCustom.Visible = False
            'If MemberType already selected then Can not change the selection
            If cmbString = "MemberType" And strSelMembType <> "" Then chkCanSelMembType = 1
            'If FeesCategory already selected then Can not change the selection
            If cmbString = "FeesCategory" And strSelFeesCtgy <> "" Then chkCanSelFeesCtgy = 1
            If chkCanSelMembType = 0 And chkCanSelFeesCtgy = 0 Then
                ' chkLod is held at 1 around the untick so the list items are not all unticked one
                ' by one.
                chkLod = 1 : chkCustomSelectAll.Checked = False : ctrl.SelectedValue = -9999L : chkLod = 0
                lstCustom.Items.Clear()
                For i = 0 To lstCustom.Items.Count - 1
                    If lstCustom.Items.Item(i).Checked = True Then Exit For
                    iLim = i
                Next
                If iLim = lstCustom.Items.Count - 1 Then
                    ctrl.SelectedValue = -9999L
                End If
                ctrl.Focus()
            End If
            ' Select-all is always left unticked after Cancel, again under the chkLod guard.
            chkLod = 1 : chkCustomSelectAll.Checked = False : chkLod = 0
            ctrl.Focus()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so the clicked item's new state is read
    ''' from e.NewValue and every other item from Checked. If any item will end up unticked,
    ''' select-all is cleared under the guard. For example, with three items of which two are
    ''' ticked, ticking the third makes them all ticked and select-all becomes ticked.
    ''' </summary>
    Private Sub lstCustom_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstCustom.ItemCheck
        Dim i As Integer
        Try
            For i = 0 To lstCustom.Items.Count - 1
                If i = e.Index Then
                    If e.NewValue = CheckState.Unchecked Then
                        chkLod = 1 : chkCustomSelectAll.Checked = False : chkLod = 0
                        Exit Sub
                    End If
                Else
                    If lstCustom.Items.Item(i).Checked = False Then
                        chkLod = 1 : chkCustomSelectAll.Checked = False : chkLod = 0
                        Exit Sub
                    End If
                End If

            Next i
            ' This is set without the guard, so chkCustomSelectAll's handler runs and ticks every
            ' item, all of which are already ticked.
            chkCustomSelectAll.Checked = True
            chkLod = 0
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the columns so the Mode column appears or disappears.
    ''' </summary>
    Private Sub chkModeofPayment_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkModeofPayment.CheckedChanged
        Try
            initGrid()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' With -9998 selected, Enter moves focus into the checklist so the items can be ticked from
    ''' the keyboard.
    ''' </summary>
    Private Sub cboMemberType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboMemberType.KeyDown
        Try
            If cboMemberType.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
                lstCustom.Focus()
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    Private Sub cboFeesCategory_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboFeesCategory.KeyDown
        Try
            If cboFeesCategory.SelectedValue = -9998L And e.KeyValue = Keys.Enter Then
                lstCustom.Focus()
            End If
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

    ''' <summary>
    ''' Closing the report also closes the preview form that btnPrint opened.
    ''' </summary>
    Private Sub rptCollectionReport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            frmCollectionPreview.Close()
        Catch ex As Exception
            Call errorTrap(ex.Message, "Item")
        End Try
    End Sub

End Class
