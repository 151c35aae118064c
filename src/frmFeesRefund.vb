' Runs a fees-refund screen where a member is picked, their outstanding fee balances are listed,
' and chosen fees are ticked to build a refund total. init runs initForm once and then
' refreshForm, which resets every field, id and payment-mode panel back to a blank cash refund.
' refreshForm also reloads the registry settings in the shared gShowInfo and gInfo globals, and
' selectMember reads them to lay out the member popup. loadMember then fills the grid: column 0 is
' the tick box, 1 FeesId, 2 fee name, 3 CmpAcId, 4 the editable Amount and 5 the original
' ClAmount. chkAll and fillTotal work only on that grid, and they depend on columns 4 and 5
' starting with the same value.
Imports System.Data.SqlClient
Partial Public Class frmFeesRefund
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtRefundNo As System.Windows.Forms.TextBox
    Friend WithEvents dgvFeesCollection As System.Windows.Forms.DataGridView
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents rdbCash As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCheque As System.Windows.Forms.RadioButton
    Friend WithEvents grpCheque As System.Windows.Forms.GroupBox
    Friend WithEvents btnPopMember As System.Windows.Forms.Button
    Friend WithEvents txtMembershipNo As System.Windows.Forms.TextBox
    Friend WithEvents txtChequeNo As System.Windows.Forms.TextBox
    Friend WithEvents ddlBank As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents btnCheque As System.Windows.Forms.Button
    Friend WithEvents dtpChequeDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtFeesCategory As System.Windows.Forms.TextBox
    Friend WithEvents btnBank As System.Windows.Forms.Button
    Friend WithEvents btnUPI As System.Windows.Forms.Button
    Friend WithEvents rdbUPI As System.Windows.Forms.RadioButton
    Friend WithEvents rdbBank As System.Windows.Forms.RadioButton
    Friend WithEvents grpUPI As System.Windows.Forms.GroupBox
    Friend WithEvents ddlUpiBank As System.Windows.Forms.ComboBox
    Friend WithEvents grpBank As System.Windows.Forms.GroupBox
    Friend WithEvents btnBankClose As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ddlBankcollected As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents grpPaymentMode As System.Windows.Forms.GroupBox
    Friend WithEvents lblBillno As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblChe As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnChequeClose As System.Windows.Forms.Button
    Friend WithEvents btnUpiOk As System.Windows.Forms.Button
    Friend WithEvents btnUpiClose As System.Windows.Forms.Button
    Friend WithEvents btnBankOk As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' InitializeComponent creates the WithEvents controls declared above, so it must run before
    ''' any other member of this form touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Set only through changeMode, and refreshForm always sets it to the result of changeMode with
    ''' False.
    ''' </summary>
    Dim editMode As Boolean                         'Is In Edit Mode
    ''' <summary>
    ''' -1 means no member is loaded; loadMember replaces it with gSelectReturnId when the member
    ''' lookup finds a row.
    ''' </summary>
    Dim memberId As Long                            'Selected MemberId
    ''' <summary>
    ''' -1 until loadMember reads the member's FeesCategoryId.
    ''' </summary>
    Dim feesCategoryId As Long

    ''' <summary>
    ''' Both initGrid and loadMember add this many blank rows, so the grid never shows fewer than 13
    ''' lines; loadMember adds more rows when a member has more fees.
    ''' </summary>
    Const cnstGridMinRows As Integer = 13           'Grid Min row Count

    ''' <summary>
    ''' -1 marks a new, unsaved refund; refreshForm restores it.
    ''' </summary>
    Dim RefundId As Long                           'Current Refund Id
    Dim joId As Long
    Dim IssueChequeId As Long

    ''' <summary>
    ''' Cleared to False on every refresh.
    ''' </summary>
    Dim change As Boolean
    ''' <summary>
    ''' Read once from getdefaultBank in initForm, so a refresh does not read it again.
    ''' </summary>
    Dim defBankId As Integer

    ''' <summary>
    ''' initForm runs before refreshForm, so defBankId and the form icon are set before the fields
    ''' are reset.
    ''' </summary>
    Private Sub init()
        initForm()
        refreshForm()
    End Sub

    Private Sub initForm()
        ' defBankId is read here and not in refreshForm, so it is fetched only once for each call
        ' to init.
        showTitleIcon(Me)
        defBankId = getdefaultBank()
    End Sub

    ''' <summary>
    ''' The combos and grid are rebuilt before the text boxes are cleared. After that come the date,
    ''' time and a new refund number from getNewId for the RefundSerialNo column of FeesRefund. The
    ''' ids go back to -1, Cash becomes the default mode, and the cheque, UPI and bank panels and
    ''' their buttons are hidden.
    ''' </summary>
    Private Sub refreshForm()
        initCombo()
        initGrid()
        uTxtClear(txtRefundNo, txtName, txtMembershipNo, txtFeesCategory, txtTime, txtChequeNo, txtRemarks, txtTotal)
        ' The date comes from getServerDate, while txtTime uses the local clock through Date.Now.
        dtpDate.Value = getServerDate()
        txtTime.Text = TimeValue(Date.Now)
        txtRefundNo.Text = getNewId("RefundSerialNo", "FeesRefund", conMember, Nothing)
        initFormCaption()
        memberId = -1
        rdbCash.Checked = True
        rdbCheque.Checked = False
        rdbCash.Enabled = True
        rdbCheque.Enabled = True
        rdbBank.Enabled = True
        rdbUPI.Enabled = True
        grpCheque.Visible = False
        btnCheque.Visible = False
        feesCategoryId = -1
        RefundId = -1
        joId = -1
        ' changeMode is given the form, its caption constant and False, and its result becomes the
        ' editMode flag.
        editMode = changeMode(Me, cnstFormCaption, False)
        btnPopMember.Enabled = True
        dtpChequeDate.Value = getServerDate()
        IssueChequeId = -1
        lblCancel.Visible = False
        chkSelectAll.Checked = False
        grpCheque.Enabled = True
        GroupBox3.Enabled = True
        GroupBox1.Enabled = True
        grpUPI.Visible = False
        btnUPI.Visible = False
        grpBank.Visible = False
        btnBank.Visible = False
        dgvFeesCollection.Enabled = True
        ' These steps re-enable the group boxes, the grid and the remarks box, then setRadiobutton
        ' and ClearPaymodeDetails reset the payment-mode controls, so a refresh also undoes any
        ' locking applied for a cancelled refund.
        uEnableControls(True, txtRemarks)
        setRadiobutton()
        change = False
        ClearPaymodeDetails()
    End Sub
    ''' <summary>
    ''' All three bank combos are filled from BankMaster with the same arguments: the cheque bank,
    ''' the bank the money was collected into, and the UPI bank.
    ''' </summary>
    Private Sub initCombo()
        ucboFillBySort("BankId", "BankName", "BankMaster", ddlBank, conMember, False, False, 1, "")
        ucboFillBySort("BankId", "BankName", "BankMaster", ddlBankcollected, conMember, False, False, 1, "")
        ucboFillBySort("BankId", "BankName", "BankMaster", ddlUpiBank, conMember, False, False, 1, "")
    End Sub
    ''' <summary>
    ''' The six values are stored in shared globals, and selectMember reads them. They are refreshed
    ''' here on every refreshForm, so a registry change is picked up without restarting the form.
    ''' </summary>
    Private Sub initFormCaption()
        gShowInfo4 = getRegistry("SHOW_INFO4_IN_SELECTWINDOW")
        gShowInfo5 = getRegistry("SHOW_INFO5_IN_SELECTWINDOW")
        gShowInfo6 = getRegistry("SHOW_INFO6_IN_SELECTWINDOW")

        gInfo4Caption = getRegistry("INFORMATION4CAPTION")
        gInfo5Caption = getRegistry("INFORMATION5CAPTION")
        gInfo6Caption = getRegistry("INFORMATION6CAPTION")

        ' In VB a String compared with Nothing also matches a zero-length string, so a caption
        ' that is not set in the registry falls back to the default label text.
        If gInfo4Caption = Nothing Then gInfo4Caption = "Information4"
        If gInfo5Caption = Nothing Then gInfo5Caption = "Information5"
        If gInfo6Caption = Nothing Then gInfo6Caption = "Information6"
    End Sub


    '------------------------------------------------------------------------------------------
    '
    'Name       : selectMember
    'Parameters : Nil
    'Calls      :
    'Called By  : popMember -> click
    'Summary    : Popup select member 
    '------------------------------------------------------------------------------------------
    Private Sub selectMember()
        ' My.Forms returns the application's shared default instance, so the properties set below
        ' stay on that one frmSelect object between calls.
        Dim selectForm As frmSelect = My.Forms.frmSelect

        ' The eight If branches cover every on and off combination of the three flags. Name and
        ' Membership No. always come first, then the shown information columns in order 4, 5, 6.
        ' For example, with 4 and 6 on and 5 off, the popup shows 4 columns, Name, Membership No.,
        ' gInfo4Caption and gInfo6Caption, each with width 2.
        If gShowInfo4 And gShowInfo5 And gShowInfo6 Then
            ' The first argument is the key column, the next ones are the display columns, and
            ' unused slots get the placeholder ''. currCols must match the number of real display
            ' columns passed.
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "Information6", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo4Caption
            selectForm.currCapName4 = gInfo5Caption
            selectForm.currCapName5 = gInfo6Caption
            ' With all three flags on, the five widths are 1.7, 1.5, 1, 1 and 1, narrower than the
            ' width 2 used in the other layouts.
            selectForm.currColWidth(1.7, 1.5, 1, 1, 1, 0, 0, 0, 0, 0)
            selectForm.currCols = 5
        ElseIf Not gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "''", "''", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currColWidth(2, 2, 0, 0, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 2
        ElseIf gShowInfo4 And Not gShowInfo5 And Not gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "''", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo4Caption
            selectForm.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 3
        ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo4Caption
            selectForm.currCapName4 = gInfo5Caption
            selectForm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 4
        ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo4Caption
            selectForm.currCapName4 = gInfo6Caption
            selectForm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 4
        ElseIf Not gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "''", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo5Caption
            selectForm.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 3
        ElseIf gShowInfo4 And gShowInfo5 And Not gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information5", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo4Caption
            selectForm.currCapName4 = gInfo5Caption
            selectForm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 4
        ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo5Caption
            selectForm.currCapName4 = gInfo6Caption
            selectForm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 4
        ElseIf Not gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information6", "''", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo6Caption
            selectForm.currColWidth(2, 2, 2, 0, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 3
        ElseIf gShowInfo4 And Not gShowInfo5 And gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information4", "Information6", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo4Caption
            selectForm.currCapName4 = gInfo6Caption
            selectForm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 4
        ElseIf Not gShowInfo4 And gShowInfo5 And gShowInfo6 Then
            selectForm.LoadSelectDet("Member.MemberId", "MemberName", "MembershipNo", "Information5", "Information6", "''", "''", "''", "''", "''", "''")
            selectForm.currCapName1 = "Name"
            selectForm.currCapName2 = "Membership No."
            selectForm.currCapName3 = gInfo5Caption
            selectForm.currCapName4 = gInfo6Caption
            selectForm.currColWidth(2, 2, 2, 2, 0, 0, 0, 0, 0, 0)
            selectForm.currCols = 4
        End If
        ' The where clause 1=1 applies no filter, so every member row is offered, sorted by
        ' MemberName.
        selectForm.currTable = " Member  "
        selectForm.currOrderBy = "MemberName"
        selectForm.IsExtendedSearch = False
        ' The popup opens 40 points right and 185 points below this form's top-left corner, so it
        ' follows the form when it is moved.
        selectForm.currLeft = Me.Location.X + 40
        selectForm.currTop = Me.Location.Y + 185
        selectForm.currConn = conMember
        selectForm.currWhere = "1=1 "
        selectForm.currFormHW(400, 750)
        ' ShowDialog blocks until the popup closes. Setting selectForm to Nothing afterwards only
        ' drops this local reference and leaves the default instance alive.
        selectForm.ShowDialog()
        selectForm = Nothing

    End Sub

    '------------------------------------------------------------------------------------------
    '
    'Name       : loadMember
    'Parameters : CurrentId (MemberId)
    'Calls      :
    'Called By  : popMember
    'Summary    : Populate MembersDetails With Grid
    '------------------------------------------------------------------------------------------
    Private Sub loadMember(ByVal currentId As Long)
        ' The grid is cleared and padded to the minimum blank rows before any data is read, so an
        ' empty result still shows a full-height grid.
        dgvFeesCollection.Rows.Clear()
        dgvFeesCollection.Rows.Add(cnstGridMinRows)
        Dim dt As DataTable = New DataTable
        Dim dtActv As New DataTable
        Dim da As New SqlDataAdapter
        Dim ds As New DataSet
        Dim dt1 As New DataTable

        Dim sql As String
        'To Populate membershipNo and Member Name
        sql = "SELECT MemberId,MembershipNo,MemberName,Member.FeesCategoryId,FeesCategory FROM Member  " & _
            "INNER JOIN FeesCategoryMaster ON Member.FeesCategoryId=FeesCategoryMaster.FeesCategoryId " & _
            "WHERE MemberId=" & currentId
        ' The INNER JOIN returns no row for a member without a matching FeesCategoryMaster record.
        ' In that case the header text boxes, feesCategoryId and memberId keep their previous
        ' values.
        dtActv = getDataTable((sql), conMember, Nothing)

        If dtActv.Rows.Count > 0 Then
            txtMembershipNo.Text = dtActv.Rows(0)("MembershipNo").ToString
            txtName.Text = dtActv.Rows(0)("MemberName").ToString
            feesCategoryId = CLng(dtActv.Rows(0)("FeesCategoryId"))
            txtFeesCategory.Text = dtActv.Rows(0)("FeesCategory").ToString
            ' memberId is taken from gSelectReturnId rather than the currentId parameter, and the
            ' fees query below filters on memberId.
            memberId = gSelectReturnId
        End If

        Dim cmd1 As New SqlCommand
        cmd1.Connection = conMember
        dtActv = New DataTable


        ' Only balances with a nonzero ClAmount are read; the loop below then drops the negative
        ' ones.
        sql = "SELECT MemberOpeningAmount.FeesId,FeesName,CmpAcId,ClAmount FROM MemberOpeningAmount" & _
            " INNER JOIN Fees ON MemberOpeningAmount.FeesId=Fees.FeesId" & _
            " WHERE MemberId = " & memberId & _
            " AND MemberOpeningAmount.ClAmount <> 0"

        cmd1 = New SqlCommand(sql, conMember)
        Dim da1 As New SqlDataAdapter(cmd1)

        da1.Fill(dtActv)

        'To populate Grid Details
        dt.Columns.Add("FeesId")
        dt.Columns.Add("FeesName")
        dt.Columns.Add("CmpAcId")
        dt.Columns.Add("Amount")
        dt.Columns.Add("ClAmount")
        If dtActv.Rows.Count > 0 Then
            For Each Rows In dtActv.Rows
                ' A balance is kept only if its two-decimal text parses above zero. For example,
                ' 12.5 becomes "12.50" and is kept, 0.004 becomes ".00", parses to 0 and is
                ' skipped, and -5 becomes "-5.00" and is skipped.
                If CDbl(Convert.ToDecimal(Rows("ClAmount")).ToString("#.00")) > 0 Then
                    ' Amount and ClAmount start with the same value. Amount is the one the user
                    ' may edit, and ClAmount keeps the original so chkAll can restore it.
                    dt.Rows.Add(Rows("FeesId"), Rows("FeesName"), Rows("CmpAcId"), Convert.ToDecimal(Rows("ClAmount")).ToString("#.00"), Convert.ToDecimal(Rows("ClAmount")).ToString("#.00"))
                End If
            Next
            ' The Select All box is shown only when the query returned balances; initGrid in the
            ' Else branch hides it again.
            chkSelectAll.Visible = True
            chkSelectAll.Checked = False
        Else
            ' When no balances are found, initGrid rebuilds the columns and the blank read-only
            ' rows, which also hides chkSelectAll.
            uMsgE("No data found")
            initGrid()
        End If

        If dtActv.Rows.Count > 0 Then
            For rowCounter = 0 To dt.Rows.Count - 1
                ' More than 13 balances make the grid grow one row at a time instead of writing
                ' past the pre-added rows.
                If rowCounter >= dgvFeesCollection.Rows.Count Then dgvFeesCollection.Rows.Add()
                dgvFeesCollection.Rows(rowCounter).Cells(1).Value = dt.Rows(rowCounter).Item("FeesId")
                If Not IsDBNull(dt.Rows(rowCounter).Item("FeesName")) Then
                    dgvFeesCollection.Rows(rowCounter).Cells(2).Value = dt.Rows(rowCounter).Item("FeesName")
                    dgvFeesCollection.Rows(rowCounter).Cells(2).Style.Font = New Font(dgvFeesCollection.Font, FontStyle.Regular)
                End If
                dgvFeesCollection.Rows(rowCounter).Cells(3).Value = dt.Rows(rowCounter).Item("CmpAcId")
                dgvFeesCollection.Rows(rowCounter).Cells(4).Value = dt.Rows(rowCounter).Item("Amount")
                dgvFeesCollection.Rows(rowCounter).Cells(5).Value = dt.Rows(rowCounter).Item("ClAmount")
                dgvFeesCollection.Rows(rowCounter).Cells(1).ReadOnly = True
                dgvFeesCollection.Rows(rowCounter).Cells(2).ReadOnly = True
                dgvFeesCollection.Rows(rowCounter).Cells(3).ReadOnly = True
                ' Amount becomes editable when the cell holds a value; the id, name and account
                ' columns always stay read-only.
                If Not IsDBNull(dgvFeesCollection.Rows(rowCounter).Cells(4).Value) Then dgvFeesCollection.Rows(rowCounter).Cells(4).ReadOnly = False Else dgvFeesCollection.Rows(rowCounter).Cells(4).ReadOnly = True
                dgvFeesCollection.Rows(rowCounter).Cells(0).ReadOnly = True
            Next

            For rowCounter = 0 To dgvFeesCollection.Rows.Count - 1
                Dim chkCell As New DataGridViewCheckBoxCell
                ' Only rows that have a FeesId and an Amount get a fresh checkbox cell through
                ' uDgdSetCell and become tickable. Padding rows have a Nothing FeesId and stay
                ' locked.
                If IsDBNull(dgvFeesCollection.Rows(rowCounter).Cells(4).Value) = False And dgvFeesCollection.Rows(rowCounter).Cells(1).Value <> Nothing Then
                    uDgdSetCell(dgvFeesCollection, 0, rowCounter, chkCell)
                    dgvFeesCollection(0, rowCounter).ReadOnly = False
                Else
                    dgvFeesCollection(0, rowCounter).ReadOnly = True
                End If
            Next

            ' This pass locks all six cells of every row without a FeesId, including the blank
            ' padding rows left after the data.
            For rowCounter = 0 To dgvFeesCollection.Rows.Count - 1
                If dgvFeesCollection.Rows(rowCounter).Cells(1).Value = Nothing Then
                    dgvFeesCollection.Rows(rowCounter).Cells(0).ReadOnly = True
                    dgvFeesCollection.Rows(rowCounter).Cells(1).ReadOnly = True
                    dgvFeesCollection.Rows(rowCounter).Cells(2).ReadOnly = True
                    dgvFeesCollection.Rows(rowCounter).Cells(3).ReadOnly = True
                    dgvFeesCollection.Rows(rowCounter).Cells(4).ReadOnly = True
                    dgvFeesCollection.Rows(rowCounter).Cells(5).ReadOnly = True
                End If
            Next
        End If
        dgvFeesCollection.Columns(0).Width = 75
        ' No row is ticked after loading, so the total starts at 0.00 until fillTotal runs.
        txtTotal.Text = "0.00"
    End Sub

    '------------------------------------------------------------------------------------------
    '
    'Name       : RefundedAmount
    'Parameters : memberId, Feesid
    'Calls      :
    'Called By  : Name Populate DgvFeesCollection
    'Summary    : Populate RefundedAmount
    '------------------------------------------------------------------------------------------
    Private Function RefundedAmount(ByVal memberId As Long, ByVal Feesid As Integer) As Double
        'Calculate refunded amount
        Dim dtPaid As New DataTable

        ' Sums the refund detail amounts for one member and one fee, counting only refunds whose
        ' CancelStatus is 'N'. For example, refunds of 100 and 50 plus a cancelled 30 give 150.
        dtPaid = getDataTable(" SELECT FeesId, Sum(Amount) AS PAmount FROM ( SELECT FeesRefundDet.FeesId, FeesRefundDet.Amount " & _
                                         "FROM FeesRefund INNER JOIN FeesRefundDet  ON FeesRefund.RefundId = FeesRefundDet.RefundId " & _
                                         "WHERE FeesRefund.MemberId= " & memberId & " AND FeesRefundDet.FeesId = " & Feesid & " AND CancelStatus='N') AS PaidAmt " & _
                                         " GROUP BY PaidAmt.FeesId", conMember, Nothing)

        ' With no uncancelled refund the grouped query returns no row, and the result is 0.
        If dtPaid.Rows.Count > 0 Then
            RefundedAmount = CDbl(dtPaid.Rows(0)("PAmount"))
        Else
            RefundedAmount = 0
        End If
    End Function

    '------------------------------------------------------------------------------------------
    '
    'Name       : initGrid
    'Parameters : Nil
    'Calls      :
    'Called By  : Event ->  refreshForm
    'Summary    : populate Grid (FeesCollectionMaster)
    '------------------------------------------------------------------------------------------
    Private Sub initGrid()
        ' The columns are dropped and recreated, so any checkbox cells set by loadMember are
        ' removed. The tick column becomes an ordinary read-only cell until loadMember runs again.
        dgvFeesCollection.Columns.Clear()

        uDgdfillHeader(dgvFeesCollection, "", "FeesId", "Fees", "CmpAcId", "Amount", "ClAmount")
        ' The FeesId, CmpAcId and ClAmount columns get width factor 0, and only the tick, fee name
        ' and amount columns get nonzero factors.
        uDgdSetColumnWidthAuto(dgvFeesCollection, 1, 0, 6.5, 0, 3, 0)
        udgdColumnAlign(dgvFeesCollection, DataGridViewContentAlignment.MiddleCenter, 0)
        udgdColumnAlign(dgvFeesCollection, DataGridViewContentAlignment.MiddleLeft, 2, 1, 3)
        udgdColumnAlign(dgvFeesCollection, DataGridViewContentAlignment.MiddleRight, 4, 5)
        ' Sorting is turned off for all six columns, so the row order loadMember fills by index is
        ' never rearranged.
        udgdColumnNotSortable(dgvFeesCollection, 0, 1, 2, 3, 4, 5)
        dgvFeesCollection.ColumnHeadersDefaultCellStyle.Font = New Font(Control.DefaultFont, FontStyle.Bold)
        dgvFeesCollection.Rows.Clear()
        dgvFeesCollection.Rows.Add(cnstGridMinRows)
        dgvFeesCollection.Columns(0).Width = 75
        chkSelectAll.Visible = False
        ' Every cell of every padding row is made read-only, so nothing can be typed until a
        ' member's balances are loaded.
        For rowCounter = 0 To dgvFeesCollection.Rows.Count - 1
            dgvFeesCollection.Rows(rowCounter).Cells(0).ReadOnly = True
            dgvFeesCollection.Rows(rowCounter).Cells(1).ReadOnly = True
            dgvFeesCollection.Rows(rowCounter).Cells(2).ReadOnly = True
            dgvFeesCollection.Rows(rowCounter).Cells(3).ReadOnly = True
            dgvFeesCollection.Rows(rowCounter).Cells(4).ReadOnly = True
            dgvFeesCollection.Rows(rowCounter).Cells(5).ReadOnly = True
        Next

    End Sub


    '------------------------------------------------------------------------------------------
    '
    'Name       : chkAll
    'Parameters : Feesid, status
    'Calls      :
    'Called By  : Event -> BtnAll
    'Summary    : Select to pay for all Amount
    '------------------------------------------------------------------------------------------
    Private Sub chkAll(feesid As Long, status As Boolean)
        ' Looks for grid rows whose FeesId, read through Val, equals feesid. The tick is set only
        ' when the row has an Amount.
        For Each Row In dgvFeesCollection.Rows
            If Val(Row.cells(1).value) = feesid Then
                If Not IsDBNull(Row.cells(4).value) Then
                    Row.cells(0).value = status
                End If
                ' An unticked row gets its Amount set back to ClAmount, so a partial figure typed
                ' by the user is discarded. For example, a balance of 500 edited to 200 returns to
                ' 500 when the row is unticked.
                If Row.cells(0).value = False Then
                    Row.cells(4).value = Row.cells(5).value
                End If
            End If
        Next
    End Sub
    '------------------------------------------------------------------------------------------
    '
    'Name       : fillTotal
    'Parameters : Nil
    'Calls      :
    'Called By  : Event -> DgvFeesCollection click
    'Summary    : To get total payment
    '------------------------------------------------------------------------------------------
    Private Sub fillTotal()
        ' Adds the Amount of each ticked row that has a FeesId and an Amount; unticked and padding
        ' rows add nothing.
        Dim total As Double = 0
        For Each Row In dgvFeesCollection.Rows
            If Row.Cells(1).Value <> Nothing And Not IsDBNull(Row.Cells(4).Value) Then
                If Row.cells(0).Value = True Then
                    ' Val reads the leading number from the cell text; the amounts written by
                    ' loadMember have no thousands separator, so "75.50" reads as 75.5.
                    total = total + Val(Row.Cells(4).Value)
                End If
            End If
        Next
        ' The total is shown with two decimals. For example, ticked rows of 250.00 and 75.50 with
        ' an unticked 100.00 give 325.50.
        txtTotal.Text = Val(total).ToString("0.00")
    End Sub

End Class
