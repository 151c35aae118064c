' Declares the controls, report column indexes and per-instance state of a Windows Forms form, and
' handles its construction and disposal. The constructor runs InitializeComponent before anything
' else can use the controls. Dispose releases the component container before the base form cleans
' up. Fields such as dueDt, the info headers and the sort flags are public, so other code can set
' them on an instance.
Imports System.Data.SqlClient
Imports System.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class rptDueListSummary
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles clauses attach to these controls, and
    ''' assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents lblSendTo As System.Windows.Forms.Label
    Friend WithEvents lblSendTo1 As System.Windows.Forms.Label
    Friend WithEvents brnSendSMSCancel As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents lblSendingTo As System.Windows.Forms.Label
    Friend WithEvents lblSendingTo1 As System.Windows.Forms.Label
    Friend WithEvents lnkSMSBal As System.Windows.Forms.LinkLabel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents ddlSendSMSFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tbSendSMS As System.Windows.Forms.TabControl
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblMsgLength As System.Windows.Forms.Label
    Friend WithEvents lblSMSCount As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GbxSortBy As System.Windows.Forms.GroupBox
    Friend WithEvents rbnName As System.Windows.Forms.RadioButton
    Friend WithEvents rbnMembershipNo As System.Windows.Forms.RadioButton

    'Column order of Report
    Private Const cxCheckBox As Byte = 0
    ''' <summary>
    ''' The column indexes run consecutively from cxCheckBox at 0 to cxEmailId at 12, which gives 13
    ''' columns, so inserting a column means renumbering every index after it.
    ''' </summary>
    Private Const cxSlNo As Byte = 1
    Private Const cxName As Byte = 2
    Private Const cxMembNo As Byte = 3
    Private Const cxInfo4 As Byte = 4
    Private Const cxInfo5 As Byte = 5
    Private Const cxInfo6 As Byte = 6
    Private Const cxFees As Byte = 7
    Private Const cxTotal As Byte = 8
    Private Const cxMemberId As Byte = 9
    Private Const cxMobilNo As Byte = 10
    Private Const cxCode As Byte = 11
    Private Const cxEmailId As Byte = 12


    Public strInfo4 As String       'Header of Information-4
    Public strInfo5 As String       'Header of Information-5
    Public strInfo6 As String       'Header of Information-6
    ''' <summary>
    ''' Each form instance creates its own dueDt, so the field is not Nothing unless other code
    ''' reassigns it.
    ''' </summary>
    Public dueDt As New DataTable

    Private slNo As Integer
    Private editMode As Boolean
    Private smsOption As String
    Private Const cnstFormCaption As String = "Due List Summary Report"
    Private formatId As Int64, formtID As Int64
    Private msgString As String
    Private fStr As String      'for first name
    Private eStr As String      'for email id
    Private membCnt As Integer
    Private clsDataset As New clsDataset
    Private startStr As String
    Private endStr As String
    Private strReplace As String
    Private dtSMS As New DataTable
    Private ds As New DataSet
    Private firstMember As Integer
    Private membCount As Integer
    ''' <summary>
    ''' installmentName starts as an empty string rather than Nothing, so string operations on it
    ''' work before any value is set.
    ''' </summary>
    Private installmentName As String = ""

    Private clsSMSPack As New clsSMSPack
    Dim w As System.IO.StreamWriter
    Private totMsgCnt As Integer
    Private cntCont As Integer
    Private sendSMS As Boolean = False
    Private msgSend As Integer = 0
    Private mobFlag As Boolean
    Private mailFlag As Boolean
    ''' <summary>
    ''' Both sort flags default to False and are independent, so nothing here stops both being True
    ''' at once.
    ''' </summary>
    Public SortByMemebershipNo As Boolean = False
    Public SortByName As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the controls that these fields refer
    ''' to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the form holds no container-owned components, so the
            ' check skips disposal in that case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block lets the base Form dispose even if disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
