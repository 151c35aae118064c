' Holds the fields of a Windows Forms fees collection form: its controls, and the state that its
' event code shares. The controls cover a member lookup, bill number, date and time, a selectable
' grid, and amount boxes for total, fine, discount, net, paid and balance. They also cover cash,
' cheque and UPI payment inputs, and an SMS tab with format pickers and a balance link. Field
' initializers create the SQL command, tables, dataset and helper objects before the constructor
' body runs. The constructor then builds the controls, and Dispose releases the designer's
' component container before the base form.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field is Nothing until InitializeComponent assigns it, and reassigning one
    ''' moves its Handles-clause event handlers to the new instance.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents txtBillNo As System.Windows.Forms.TextBox
    Friend WithEvents lblBillno As System.Windows.Forms.Label
    Friend WithEvents dgvFeesCollection As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFine As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNetAmount As System.Windows.Forms.TextBox
    Friend WithEvents rdbCash As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCheque As System.Windows.Forms.RadioButton
    Friend WithEvents btnPopMember As System.Windows.Forms.Button
    Friend WithEvents txtMembershipNo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblAmtPaid As System.Windows.Forms.Label
    Friend WithEvents txtAmountPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents txtBalanceAmount As System.Windows.Forms.TextBox
    Friend WithEvents btnCheque As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbSendSMS As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ddlSendSMSFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents lnkSMSBal As System.Windows.Forms.LinkLabel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblSMSCount As System.Windows.Forms.Label
    Friend WithEvents lblMsgLength As System.Windows.Forms.Label
    Friend WithEvents brnSendSMSCancel As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents gbFormatSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ddlSMSFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtChequeBank As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtChequeNo As System.Windows.Forms.TextBox
    Friend WithEvents lblChe As System.Windows.Forms.Label
    Friend WithEvents grpUPI As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtUpiRemarks As System.Windows.Forms.TextBox
    Friend WithEvents btnUpiOk As System.Windows.Forms.Button
    Friend WithEvents btnUpiClose As System.Windows.Forms.Button
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ddlUpiBank As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label

    Private Const cnstFormCaption As String = "Fees Collection"
    ''' <summary>
    ''' Starts False, like every Boolean field here that has no initializer.
    ''' </summary>
    Private editMode As Boolean
    ''' <summary>
    ''' One SqlCommand is created per form instance and is shared by any method that uses this
    ''' field, so its text and parameters persist between uses unless reset.
    ''' </summary>
    Private cmd As New SqlCommand
    Private memberId As Long
    Private feesCategoryId As Long

    ''' <summary>
    ''' Column position constants numbered 0 through 7 with no gaps; each must stay distinct and
    ''' match the column order it indexes, so inserting a column means renumbering the ones after
    ''' it.
    ''' </summary>
    Private Const cxHeaderCheckBox As Byte = 0
    Private Const cxChildCheckBox As Byte = 1
    Private Const cxInstallmentId As Byte = 2
    Private Const cxInstallmentName As Byte = 3
    Private Const cxFeesId As Byte = 4
    Private Const cxCmpAcId As Byte = 5
    Private Const cxAmount As Byte = 6
    Private Const cxFeesAmount As Byte = 7
    Private currentRowIndex As Integer
    ''' <summary>
    ''' Fixed at 25 for the form's lifetime.
    ''' </summary>
    Private Const cnstGridMinRows As Integer = 25
    Private checkRowCount As Integer
    ''' <summary>
    ''' These Long fields start at 0 until assigned.
    ''' </summary>
    Private billNoId As Long
    Private deleteId As Long
    Private joId As Long

    Private serNo As Long
    Private ReceiptNo As Long
    ''' <summary>
    ''' Amounts are held as Double and start at 0, while the bill date is kept as a String rather
    ''' than a DateTime.
    ''' </summary>
    Private discount As Double
    Private fine As Double
    Private billdate As String
    Private netAmount As Double
    ''' <summary>
    ''' Created with no columns; any schema comes from whatever later fills it.
    ''' </summary>
    Private dtEditFeesDetails As New DataTable

    Private smsOption As String
    Private formatId As Long
    Private formtID As Long
    Private msgString As String
    Private fStr As String
    Private eStr As String
    Private editSMS As Boolean
    Private clsDataset As New clsDataset
    Private startStr As String
    Private endStr As String
    Private strReplace As String
    Private dtSMS As New DataTable
    Private ds As New DataSet
    Private clsSMSPack As New clsSMSPack
    ''' <summary>
    ''' Declared without an instance, so it stays Nothing until opened.
    ''' </summary>
    Private w As IO.StreamWriter
    Private totMsgCnt As Integer
    Private cntCont As Integer
    ''' <summary>
    ''' Explicit initializers make the start state visible: no SMS flagged for sending and a zero
    ''' sent count.
    ''' </summary>
    Private sendSMS As Boolean = False
    Private msgSend As Integer = 0
    ''' <summary>
    ''' Dim at class level in VB is Private by default, so this field has the same access as its
    ''' neighbours.
    ''' </summary>
    Dim includeCode As String = ""
    Private mailSent As Boolean
    Private defBankId As Integer 'Default Bank Id
    Private htmlStr As String

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched, because those fields are
    ''' Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form still disposes even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not during
            ' finalization, and only if the container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
