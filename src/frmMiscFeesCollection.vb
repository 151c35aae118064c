' Declares part of a Windows Forms form that also implements IObserver: its teardown, two designer
' controls, and private fields for identifiers, mode flags, message text and SMS-related objects.
' Only the constructor and Dispose run code here.
Imports System.Data.SqlClient
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form
    Implements IObserver

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is released only on an explicit dispose, and only once it has been
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ddlUpiBank As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label

    Private memberId As Int64
    Private billNoId As Int64
    Private joId As Int64
    Private serNo As Int64
    Private payMode As String
    ''' <summary>
    ''' These five Byte constants take the consecutive values 0 through 4, so each one is unique.
    ''' </summary>
    Private Const cxFeesId As Byte = 0
    Private Const cxCmpAcId As Byte = 1
    Private Const cxSlNo As Byte = 2
    Private Const cxFees As Byte = 3
    Private Const cxAmount As Byte = 4
    Private grdId As Int32
    Private editMode As Boolean
    Private cancelMode As Boolean
    Private chqBouned As Boolean
    Private Const cnstformCaption As String = "Miscellaneous Fees Collection"

#Region "SMS part"
    Private smsOption As String
    Private formatId As Int64
    Private formtID As Int64
    Private msgString As String
    Private fStr As String
    Private eStr As String
    Private editSMS As Boolean
    Private clsDataset As New clsDataset
    Private ds As New DataSet
    Private dtSMS As New DataTable
    Private startStr As String
    Private endStr As String
    Private strReplace As String
#End Region

    Private clsSMSPack As New clsSMSPack
    Private w As StreamWriter
    Private totMsgCnt As Integer
    Private cntCont As Integer
    ''' <summary>
    ''' Sending starts disabled and the sent count starts at zero until other code changes them.
    ''' </summary>
    Private sendSMS As Boolean = False
    Private msgSend As Integer = 0
    Private includeCode As String = ""
    Private defBankId As Integer

    ''' <summary>
    ''' The constructor does nothing besides InitializeComponent, so every other field keeps its
    ''' declared initializer or default value.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
