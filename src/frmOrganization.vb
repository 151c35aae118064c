' Declares the state and controls of a Windows Forms window whose caption constant reads Member
' Registration, and implements IObserver. Fields hold contact and email indexes, serial-number
' parts, a membership number and a member id. Dispose releases the component container before the
' base form is torn down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOrganization
    Inherits System.Windows.Forms.Form
    Implements IObserver

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ddlReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpDOR As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFemale As System.Windows.Forms.TextBox
    Friend WithEvents txtMale As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddContacts As System.Windows.Forms.Button
    Friend WithEvents txtContEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtContMob As System.Windows.Forms.TextBox
    Friend WithEvents txtContPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtContAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtContName As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnContactUp As System.Windows.Forms.Button
    Friend WithEvents btnContactDown As System.Windows.Forms.Button
    Friend WithEvents lstviewContacts As System.Windows.Forms.ListView
    Friend WithEvents ddlDesignation As System.Windows.Forms.ComboBox
    Friend WithEvents chkContPrefer As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblSalutaion As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

    Private Const cnstFormCaption As String = "Member Registration"
    Private editMode As Boolean
    ''' <summary>
    ''' Both objects are created with the form instance rather than per call, so one command and one
    ''' table live for as long as the form does.
    ''' </summary>
    Private cmd As New SqlClient.SqlCommand
    Private dt As New DataTable
    Private contIndex As Integer
    Private emailIndex As Integer
    ''' <summary>
    ''' These string fields start as Nothing, so a read before assignment yields Nothing rather than
    ''' an empty string.
    ''' </summary>
    Private serialPrefix As String = Nothing
    Private serialSuffix As String = Nothing
    Private serialNo As String = Nothing
    Private membershipNo As String = Nothing
    Private memberId As Long
    Private membershipSerialNo As String = Nothing
    Private maxSerialNo As String = Nothing
    Private SlNo As Integer

    ''' <summary>
    ''' InitializeComponent must run first; until it returns, the WithEvents control fields hold
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' components is declared without an initializer, so it may be Nothing. The disposing
            ' flag is False on finalizer calls, where managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
