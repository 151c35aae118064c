Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
#Region "List entry--And-- Column ID of datagrid"
'* Chk-Box            -       0   
'* MemId              -       1
'* Sl.No              -       2
'* Name               -       3
'* MembershipNo       -       4
'* Information4       -       5
'* Information5       -       6
'* Information6       -       7
'* Address            -       8 
'* Phone              -       9
'* Responsibilty      -       10 
'* EmailId            -       11 
#End Region


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMemberShipReport
    Inherits System.Windows.Forms.Form
    Implements IObserver

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form still releases its window handle and child controls
        ' even when disposing the component container throws.
        Try
            ' components stays Nothing when the form holds no non-visual components, so the check
            ' avoids a null reference. When disposing is False, as on a finalizer call, managed
            ' objects are left alone and only the base class runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents pnlCustom1 As System.Windows.Forms.Panel
    Friend WithEvents chkCustomSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnCustomCancel As System.Windows.Forms.Button
    Friend WithEvents btnCustomOK As System.Windows.Forms.Button
    Friend WithEvents lstCustom As System.Windows.Forms.ListView
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPresent As System.Windows.Forms.RadioButton
    Friend WithEvents btnSMS As System.Windows.Forms.Button
    Friend WithEvents tbSendSms As System.Windows.Forms.TabControl
    Friend WithEvents TbpSendSMS As System.Windows.Forms.TabPage
    Friend WithEvents grpOccassionalMsgs As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tblFormatSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents lnkSMSBal As System.Windows.Forms.LinkLabel
    Friend WithEvents rtxtSMS As System.Windows.Forms.RichTextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnSmsTabRefresh As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents llbShowTotalSMS As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSendTo As System.Windows.Forms.Label
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents btnSendCancel As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents lblMsgCount As System.Windows.Forms.Label
    Friend WithEvents lblSMSCount As System.Windows.Forms.Label
    Friend WithEvents lblMsgLength As System.Windows.Forms.Label
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents rtxtSMSContent As System.Windows.Forms.RichTextBox
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents rbtEmail As System.Windows.Forms.RadioButton
    Friend WithEvents rbtSMS As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' These indices must match the column order of dgvMember listed in the region at the top.
    ''' Inserting or moving a grid column means shifting every constant after it. For example, a new
    ''' column at 5 moves cxAddress from 8 to 9. As Byte they are limited to 0 to 255.
    ''' </summary>
    Const cxCheckBox As Byte = 0
    Const cxMemberId As Byte = 1
    Const cxSlNo As Byte = 2
    Const cxMemberName As Byte = 3
    Const cxMembershipNo As Byte = 4
    Const cxInfo4 As Byte = 5
    Const cxInfo5 As Byte = 6
    Const cxInfo6 As Byte = 7
    Const cxAddress As Byte = 8
    Const cxPhone As Byte = 9
    Const cxResponsibility As Byte = 10
    Const cxEmailId As Byte = 11

    Dim dsCustom As New DataSet
    ''' <summary>
    ''' Declared with upper bound 50, so it holds 51 entries, indices 0 to 50.
    ''' </summary>
    Dim strarray(50) As Integer             'Used for getting the  selction from  custom select form

    Private index As Integer                'Used for controling which filed is to be shown
    Private arrayId As Array                'Used for storing the comma separated field corresponding to the chklistbox selection                       
    Private cmbString As String
    Dim clscustomarray As New clsCustomArray
    Dim chkLod As Integer
    Dim ctrl As ComboBox
    Dim flagload As Integer
    ''' <summary>
    ''' Starts as an empty table rather than Nothing, so it can be read before the first search
    ''' fills it.
    ''' </summary>
    Public dtMember As New DataTable        'This datatable is used for collection of members details. By searching the datagrid will be filled

#Region "Declarations --"

    ''' <summary>
    ''' These options are held as text flags that start as "NO", not as Booleans, so every test of
    ''' them is a string comparison.
    ''' </summary>
    Public strResponsibility As String = "NO"
    Public strMobile As String = "NO"
    Public strResPh As String = "NO"
    Public strOfficePh As String = "NO"
    Public strPermanentAddr As String = "NO"
    Public strPresentAddr As String = "NO"
    Public strOfficeAddr As String = "NO"
    Public strInfo4 As String = "NO"
    Public strInfo5 As String = "NO"
    Public strInfo6 As String = "NO"
    Public strDOJ As String = "NO"
    ''' <summary>
    ''' Range bounds start empty beside their flag strDOJ, which starts as "NO". The same pairing
    ''' holds for the DOB and DOR ranges below.
    ''' </summary>
    Public strfrmDOJ As String = ""
    Public strtoDOJ As String = ""

    Public strDOB As String = "NO"
    Public strfrmDOB As String = ""
    Public strtoDOB As String = ""

    Public strDOR As String = "NO"
    Public strfrmDOR As String = ""
    Public strtoDOR As String = ""

    Public strDate As String = ""
    Public strPresentLeft As String = "NO"
    Public strPLString As String = ""

    Public strMemtype As String = ""    'Member type
    Public strGender As String = ""     'Gender type
    Public strBloodGroup As String = "" 'Blood Group
    Public strArea As String = ""       'Area
    Public strDistrict As String = ""   'District
    Public strReligion As String = ""   'Religion
    Public strCaste As String = ""      'Caste
    Public strMartialStatus As String = ""  'Martial Status

    Public strInfoName1 As String = ""      'Information1
    Public strInfoName2 As String = ""      'Information2
    Public strInfoName3 As String = ""      'Information3

    Public strInfo1 As String = ""      'Information1
    Public strInfo2 As String = ""      'Information2
    Public strInfo3 As String = ""      'Information3

    Dim smsOption As String             'Used for send sms option

#End Region

    'Declaration for send report by sms
#Region "Send SMS "
    Private clsSMSPack As New clsSMSPack
    Dim clsDataset As New clsDataset
    Private msgString As String
    Private fStr As String          'From String
    Private eStr As String          'End String
    Private msgStrg As String       'Message String
    ''' <summary>
    ''' Two elements, index 0 and index 1, holding the from and to positions.
    ''' </summary>
    Private cntArray() As Integer = New Integer(1) {}   'Array contains from and to
    Private sendSMS As Boolean = False      'flag variable
    Private firstMember As Integer          'Used for messagecount function
    Private membCnt As Integer              'Used for getting member count in privious and next function
    Private dtmembSMS As New DataTable
    Private startStr As String
    Private endStr As String
    Private strReplace As String
    Private ds As New DataSet
    Private totMsgCnt As Integer            'Used for total message count
    Private cntCont As Integer
    Private w As IO.StreamWriter
    Private msgSend As Integer = 0
#End Region

#Region "Private Variables"
    Private Const cnstFormCaption As String = "Member Report"

    'End of Variables declaration
    Private mobFlag As Boolean              'Used for setting mobile and resphone hence the string can used as MH
    Private mailFlag As Boolean             'Used for setting emailid and date of birth

#End Region

    ''' <summary>
    ''' InitializeComponent creates and wires every control. Until it runs, the WithEvents fields
    ''' are Nothing, so any code that touches controls must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
