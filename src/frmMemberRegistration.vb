' Declares the member registration window as a designer-generated partial Windows Forms class that
' also implements IObserver. It holds the labels, text boxes and salutation combo box, plus
' per-form state for SQL access and for mobile, email, serial and membership numbering.
' Construction builds the controls, and disposal releases the designer's component container
' before the base form.
Imports System
Imports System.Data
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMemberRegistration
    Inherits System.Windows.Forms.Form
    Implements IObserver

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPresentAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtSpouse As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtFather As System.Windows.Forms.TextBox
    Friend WithEvents ddlSalutation As System.Windows.Forms.ComboBox

    Private Const cnstFormCaption As String = "Member Registration"
    Private editMode As Boolean
    ''' <summary>
    ''' The command and table are created along with each form instance, before the constructor body
    ''' runs.
    ''' </summary>
    Dim cmd As New SqlCommand
    Dim dt As New DataTable
    Dim mobCode As String
    Dim mobIndex As Integer
    Dim emailIndex As Integer
    Dim serialPrefix As String = Nothing
    Dim serialSuffix As String = Nothing
    Dim serialNo As String = Nothing
    Dim membershipNo As String = Nothing
    Dim memberId As Long
    Dim membershipSerialNo As String = Nothing
    Dim maxSerialNo As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls exist before anything touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if disposing the components throws.
        Try
            ' The components container is Nothing when the designer added none, and it is only
            ' released on an explicit Dispose, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
