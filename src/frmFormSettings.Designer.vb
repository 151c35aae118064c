<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormSettings))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.TabSettings = New System.Windows.Forms.TabControl()
        Me.MemberTab = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkInfo6 = New System.Windows.Forms.CheckBox()
        Me.chkInfo5 = New System.Windows.Forms.CheckBox()
        Me.chkInfo4 = New System.Windows.Forms.CheckBox()
        Me.txtInfo9 = New System.Windows.Forms.TextBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.txtInfo8 = New System.Windows.Forms.TextBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.txtInfo7 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.txtInfo6 = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txtInfo5 = New System.Windows.Forms.TextBox()
        Me.lblInfo5 = New System.Windows.Forms.Label()
        Me.txtInfo4 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txtInfo3 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txtInfo2 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txtInfo1 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.GenaralTab = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblOrganisation = New System.Windows.Forms.Label()
        Me.lblIndividual = New System.Windows.Forms.Label()
        Me.ddlSalutOrganization = New System.Windows.Forms.ComboBox()
        Me.ddlSalutIndividual = New System.Windows.Forms.ComboBox()
        Me.chkFeesShedule = New System.Windows.Forms.CheckBox()
        Me.lblFeesShedule = New System.Windows.Forms.Label()
        Me.chkFeesDues = New System.Windows.Forms.CheckBox()
        Me.lblLastYearDue = New System.Windows.Forms.Label()
        Me.cmbSenderPosition = New System.Windows.Forms.ComboBox()
        Me.lblSenderCodePosition = New System.Windows.Forms.Label()
        Me.txtSenderCode = New System.Windows.Forms.TextBox()
        Me.chkIncludeSenderCode = New System.Windows.Forms.CheckBox()
        Me.lblSenderCode = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCountryCode = New System.Windows.Forms.TextBox()
        Me.lblCountryCode = New System.Windows.Forms.Label()
        Me.ProgrammerTab = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.OptOrganizations = New System.Windows.Forms.RadioButton()
        Me.OptIndividuals = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EmailTab = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtValidationCode = New System.Windows.Forms.TextBox()
        Me.txtEmailId = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSendValidationCode = New System.Windows.Forms.Button()
        Me.btnAnotherAccount = New System.Windows.Forms.Button()
        Me.TabSettings.SuspendLayout()
        Me.MemberTab.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GenaralTab.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ProgrammerTab.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.EmailTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(298, 281)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 30)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(213, 281)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(79, 30)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'TabSettings
        '
        Me.TabSettings.Controls.Add(Me.MemberTab)
        Me.TabSettings.Controls.Add(Me.GenaralTab)
        Me.TabSettings.Controls.Add(Me.ProgrammerTab)
        Me.TabSettings.Controls.Add(Me.EmailTab)
        Me.TabSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabSettings.Location = New System.Drawing.Point(3, 3)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.SelectedIndex = 0
        Me.TabSettings.Size = New System.Drawing.Size(544, 272)
        Me.TabSettings.TabIndex = 0
        '
        'MemberTab
        '
        Me.MemberTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.MemberTab.Controls.Add(Me.GroupBox1)
        Me.MemberTab.Location = New System.Drawing.Point(4, 24)
        Me.MemberTab.Name = "MemberTab"
        Me.MemberTab.Padding = New System.Windows.Forms.Padding(3)
        Me.MemberTab.Size = New System.Drawing.Size(536, 244)
        Me.MemberTab.TabIndex = 0
        Me.MemberTab.Text = "Member Form Settings"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkInfo6)
        Me.GroupBox1.Controls.Add(Me.chkInfo5)
        Me.GroupBox1.Controls.Add(Me.chkInfo4)
        Me.GroupBox1.Controls.Add(Me.txtInfo9)
        Me.GroupBox1.Controls.Add(Me.lbl9)
        Me.GroupBox1.Controls.Add(Me.txtInfo8)
        Me.GroupBox1.Controls.Add(Me.lbl8)
        Me.GroupBox1.Controls.Add(Me.txtInfo7)
        Me.GroupBox1.Controls.Add(Me.lbl7)
        Me.GroupBox1.Controls.Add(Me.txtInfo6)
        Me.GroupBox1.Controls.Add(Me.lbl6)
        Me.GroupBox1.Controls.Add(Me.txtInfo5)
        Me.GroupBox1.Controls.Add(Me.lblInfo5)
        Me.GroupBox1.Controls.Add(Me.txtInfo4)
        Me.GroupBox1.Controls.Add(Me.lbl4)
        Me.GroupBox1.Controls.Add(Me.txtInfo3)
        Me.GroupBox1.Controls.Add(Me.lbl3)
        Me.GroupBox1.Controls.Add(Me.txtInfo2)
        Me.GroupBox1.Controls.Add(Me.lbl2)
        Me.GroupBox1.Controls.Add(Me.txtInfo1)
        Me.GroupBox1.Controls.Add(Me.lbl1)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(527, 240)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'chkInfo6
        '
        Me.chkInfo6.AutoSize = True
        Me.chkInfo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInfo6.Location = New System.Drawing.Point(374, 141)
        Me.chkInfo6.Name = "chkInfo6"
        Me.chkInfo6.Size = New System.Drawing.Size(150, 19)
        Me.chkInfo6.TabIndex = 20
        Me.chkInfo6.Text = "Show in select window"
        Me.chkInfo6.UseVisualStyleBackColor = True
        '
        'chkInfo5
        '
        Me.chkInfo5.AutoSize = True
        Me.chkInfo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInfo5.Location = New System.Drawing.Point(374, 116)
        Me.chkInfo5.Name = "chkInfo5"
        Me.chkInfo5.Size = New System.Drawing.Size(150, 19)
        Me.chkInfo5.TabIndex = 19
        Me.chkInfo5.Text = "Show in select window"
        Me.chkInfo5.UseVisualStyleBackColor = True
        '
        'chkInfo4
        '
        Me.chkInfo4.AutoSize = True
        Me.chkInfo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInfo4.Location = New System.Drawing.Point(374, 91)
        Me.chkInfo4.Name = "chkInfo4"
        Me.chkInfo4.Size = New System.Drawing.Size(150, 19)
        Me.chkInfo4.TabIndex = 18
        Me.chkInfo4.Text = "Show in select window"
        Me.chkInfo4.UseVisualStyleBackColor = True
        '
        'txtInfo9
        '
        Me.txtInfo9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo9.Location = New System.Drawing.Point(147, 213)
        Me.txtInfo9.MaxLength = 25
        Me.txtInfo9.Name = "txtInfo9"
        Me.txtInfo9.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo9.TabIndex = 17
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl9.Location = New System.Drawing.Point(6, 217)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(129, 15)
        Me.lbl9.TabIndex = 16
        Me.lbl9.Text = "Member Information 9"
        '
        'txtInfo8
        '
        Me.txtInfo8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo8.Location = New System.Drawing.Point(147, 188)
        Me.txtInfo8.MaxLength = 25
        Me.txtInfo8.Name = "txtInfo8"
        Me.txtInfo8.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo8.TabIndex = 15
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl8.Location = New System.Drawing.Point(6, 192)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(129, 15)
        Me.lbl8.TabIndex = 14
        Me.lbl8.Text = "Member Information 8"
        '
        'txtInfo7
        '
        Me.txtInfo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo7.Location = New System.Drawing.Point(147, 163)
        Me.txtInfo7.MaxLength = 25
        Me.txtInfo7.Name = "txtInfo7"
        Me.txtInfo7.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo7.TabIndex = 13
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl7.Location = New System.Drawing.Point(6, 167)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(129, 15)
        Me.lbl7.TabIndex = 12
        Me.lbl7.Text = "Member Information 7"
        '
        'txtInfo6
        '
        Me.txtInfo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo6.Location = New System.Drawing.Point(147, 138)
        Me.txtInfo6.MaxLength = 25
        Me.txtInfo6.Name = "txtInfo6"
        Me.txtInfo6.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo6.TabIndex = 11
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.Location = New System.Drawing.Point(6, 142)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(129, 15)
        Me.lbl6.TabIndex = 10
        Me.lbl6.Text = "Member Information 6"
        '
        'txtInfo5
        '
        Me.txtInfo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo5.Location = New System.Drawing.Point(147, 113)
        Me.txtInfo5.MaxLength = 25
        Me.txtInfo5.Name = "txtInfo5"
        Me.txtInfo5.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo5.TabIndex = 9
        '
        'lblInfo5
        '
        Me.lblInfo5.AutoSize = True
        Me.lblInfo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo5.Location = New System.Drawing.Point(6, 117)
        Me.lblInfo5.Name = "lblInfo5"
        Me.lblInfo5.Size = New System.Drawing.Size(129, 15)
        Me.lblInfo5.TabIndex = 8
        Me.lblInfo5.Text = "Member Information 5"
        '
        'txtInfo4
        '
        Me.txtInfo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo4.Location = New System.Drawing.Point(147, 88)
        Me.txtInfo4.MaxLength = 25
        Me.txtInfo4.Name = "txtInfo4"
        Me.txtInfo4.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo4.TabIndex = 7
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(6, 92)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(129, 15)
        Me.lbl4.TabIndex = 6
        Me.lbl4.Text = "Member Information 4"
        '
        'txtInfo3
        '
        Me.txtInfo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo3.Location = New System.Drawing.Point(147, 63)
        Me.txtInfo3.MaxLength = 25
        Me.txtInfo3.Name = "txtInfo3"
        Me.txtInfo3.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo3.TabIndex = 5
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.Location = New System.Drawing.Point(6, 67)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(129, 15)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "Member Information 3"
        '
        'txtInfo2
        '
        Me.txtInfo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo2.Location = New System.Drawing.Point(147, 38)
        Me.txtInfo2.MaxLength = 25
        Me.txtInfo2.Name = "txtInfo2"
        Me.txtInfo2.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo2.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.Location = New System.Drawing.Point(6, 42)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(129, 15)
        Me.lbl2.TabIndex = 2
        Me.lbl2.Text = "Member Information 2"
        '
        'txtInfo1
        '
        Me.txtInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo1.Location = New System.Drawing.Point(147, 13)
        Me.txtInfo1.MaxLength = 25
        Me.txtInfo1.Name = "txtInfo1"
        Me.txtInfo1.Size = New System.Drawing.Size(221, 21)
        Me.txtInfo1.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.Location = New System.Drawing.Point(6, 17)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(129, 15)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Member Information 1"
        '
        'GenaralTab
        '
        Me.GenaralTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.GenaralTab.Controls.Add(Me.GroupBox3)
        Me.GenaralTab.Location = New System.Drawing.Point(4, 24)
        Me.GenaralTab.Name = "GenaralTab"
        Me.GenaralTab.Padding = New System.Windows.Forms.Padding(3)
        Me.GenaralTab.Size = New System.Drawing.Size(536, 244)
        Me.GenaralTab.TabIndex = 1
        Me.GenaralTab.Text = "General Settings"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblOrganisation)
        Me.GroupBox3.Controls.Add(Me.lblIndividual)
        Me.GroupBox3.Controls.Add(Me.ddlSalutOrganization)
        Me.GroupBox3.Controls.Add(Me.ddlSalutIndividual)
        Me.GroupBox3.Controls.Add(Me.chkFeesShedule)
        Me.GroupBox3.Controls.Add(Me.lblFeesShedule)
        Me.GroupBox3.Controls.Add(Me.chkFeesDues)
        Me.GroupBox3.Controls.Add(Me.lblLastYearDue)
        Me.GroupBox3.Controls.Add(Me.cmbSenderPosition)
        Me.GroupBox3.Controls.Add(Me.lblSenderCodePosition)
        Me.GroupBox3.Controls.Add(Me.txtSenderCode)
        Me.GroupBox3.Controls.Add(Me.chkIncludeSenderCode)
        Me.GroupBox3.Controls.Add(Me.lblSenderCode)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtCountryCode)
        Me.GroupBox3.Controls.Add(Me.lblCountryCode)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(527, 241)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        '
        'lblOrganisation
        '
        Me.lblOrganisation.AutoSize = True
        Me.lblOrganisation.Location = New System.Drawing.Point(14, 211)
        Me.lblOrganisation.Name = "lblOrganisation"
        Me.lblOrganisation.Size = New System.Drawing.Size(194, 15)
        Me.lblOrganisation.TabIndex = 31
        Me.lblOrganisation.Text = "Default Salutation for Organization"
        '
        'lblIndividual
        '
        Me.lblIndividual.AutoSize = True
        Me.lblIndividual.Location = New System.Drawing.Point(14, 184)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(176, 15)
        Me.lblIndividual.TabIndex = 30
        Me.lblIndividual.Text = "Default Salutation for Individual"
        '
        'ddlSalutOrganization
        '
        Me.ddlSalutOrganization.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSalutOrganization.FormattingEnabled = True
        Me.ddlSalutOrganization.Location = New System.Drawing.Point(227, 207)
        Me.ddlSalutOrganization.Name = "ddlSalutOrganization"
        Me.ddlSalutOrganization.Size = New System.Drawing.Size(88, 23)
        Me.ddlSalutOrganization.TabIndex = 29
        '
        'ddlSalutIndividual
        '
        Me.ddlSalutIndividual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSalutIndividual.FormattingEnabled = True
        Me.ddlSalutIndividual.Location = New System.Drawing.Point(227, 180)
        Me.ddlSalutIndividual.Name = "ddlSalutIndividual"
        Me.ddlSalutIndividual.Size = New System.Drawing.Size(88, 23)
        Me.ddlSalutIndividual.TabIndex = 28
        '
        'chkFeesShedule
        '
        Me.chkFeesShedule.AutoSize = True
        Me.chkFeesShedule.Location = New System.Drawing.Point(302, 156)
        Me.chkFeesShedule.Name = "chkFeesShedule"
        Me.chkFeesShedule.Size = New System.Drawing.Size(15, 14)
        Me.chkFeesShedule.TabIndex = 27
        Me.chkFeesShedule.UseVisualStyleBackColor = True
        '
        'lblFeesShedule
        '
        Me.lblFeesShedule.AutoSize = True
        Me.lblFeesShedule.Location = New System.Drawing.Point(14, 155)
        Me.lblFeesShedule.Name = "lblFeesShedule"
        Me.lblFeesShedule.Size = New System.Drawing.Size(253, 15)
        Me.lblFeesShedule.TabIndex = 26
        Me.lblFeesShedule.Text = "Transfer Fees Shedule to Next Financial Year"
        '
        'chkFeesDues
        '
        Me.chkFeesDues.AutoSize = True
        Me.chkFeesDues.Location = New System.Drawing.Point(302, 129)
        Me.chkFeesDues.Name = "chkFeesDues"
        Me.chkFeesDues.Size = New System.Drawing.Size(15, 14)
        Me.chkFeesDues.TabIndex = 25
        Me.chkFeesDues.UseVisualStyleBackColor = True
        '
        'lblLastYearDue
        '
        Me.lblLastYearDue.AutoSize = True
        Me.lblLastYearDue.Location = New System.Drawing.Point(14, 128)
        Me.lblLastYearDue.Name = "lblLastYearDue"
        Me.lblLastYearDue.Size = New System.Drawing.Size(236, 15)
        Me.lblLastYearDue.TabIndex = 24
        Me.lblLastYearDue.Text = "Transfer Fees Dues to Next Financial Year"
        '
        'cmbSenderPosition
        '
        Me.cmbSenderPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSenderPosition.FormattingEnabled = True
        Me.cmbSenderPosition.Items.AddRange(New Object() {"Top", "Bottom"})
        Me.cmbSenderPosition.Location = New System.Drawing.Point(181, 67)
        Me.cmbSenderPosition.Name = "cmbSenderPosition"
        Me.cmbSenderPosition.Size = New System.Drawing.Size(85, 23)
        Me.cmbSenderPosition.TabIndex = 21
        '
        'lblSenderCodePosition
        '
        Me.lblSenderCodePosition.AutoSize = True
        Me.lblSenderCodePosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSenderCodePosition.Location = New System.Drawing.Point(14, 71)
        Me.lblSenderCodePosition.Name = "lblSenderCodePosition"
        Me.lblSenderCodePosition.Size = New System.Drawing.Size(156, 15)
        Me.lblSenderCodePosition.TabIndex = 20
        Me.lblSenderCodePosition.Text = "SMS Sender Code Position"
        '
        'txtSenderCode
        '
        Me.txtSenderCode.Location = New System.Drawing.Point(181, 95)
        Me.txtSenderCode.MaxLength = 50
        Me.txtSenderCode.Name = "txtSenderCode"
        Me.txtSenderCode.Size = New System.Drawing.Size(240, 21)
        Me.txtSenderCode.TabIndex = 23
        '
        'chkIncludeSenderCode
        '
        Me.chkIncludeSenderCode.AutoSize = True
        Me.chkIncludeSenderCode.Location = New System.Drawing.Point(181, 44)
        Me.chkIncludeSenderCode.Name = "chkIncludeSenderCode"
        Me.chkIncludeSenderCode.Size = New System.Drawing.Size(15, 14)
        Me.chkIncludeSenderCode.TabIndex = 19
        Me.chkIncludeSenderCode.UseVisualStyleBackColor = True
        '
        'lblSenderCode
        '
        Me.lblSenderCode.AutoSize = True
        Me.lblSenderCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSenderCode.Location = New System.Drawing.Point(14, 98)
        Me.lblSenderCode.Name = "lblSenderCode"
        Me.lblSenderCode.Size = New System.Drawing.Size(109, 15)
        Me.lblSenderCode.TabIndex = 22
        Me.lblSenderCode.Text = "SMS Sender Code"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 15)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Include SMS Sender Code"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Location = New System.Drawing.Point(181, 14)
        Me.txtCountryCode.MaxLength = 5
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(71, 21)
        Me.txtCountryCode.TabIndex = 17
        '
        'lblCountryCode
        '
        Me.lblCountryCode.AutoSize = True
        Me.lblCountryCode.Location = New System.Drawing.Point(14, 17)
        Me.lblCountryCode.Name = "lblCountryCode"
        Me.lblCountryCode.Size = New System.Drawing.Size(80, 15)
        Me.lblCountryCode.TabIndex = 16
        Me.lblCountryCode.Text = "Country Code"
        '
        'ProgrammerTab
        '
        Me.ProgrammerTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ProgrammerTab.Controls.Add(Me.GroupBox2)
        Me.ProgrammerTab.Location = New System.Drawing.Point(4, 24)
        Me.ProgrammerTab.Name = "ProgrammerTab"
        Me.ProgrammerTab.Size = New System.Drawing.Size(536, 244)
        Me.ProgrammerTab.TabIndex = 2
        Me.ProgrammerTab.Text = "Programmer Settings"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.OptOrganizations)
        Me.GroupBox2.Controls.Add(Me.OptIndividuals)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(531, 241)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'OptOrganizations
        '
        Me.OptOrganizations.AutoSize = True
        Me.OptOrganizations.Location = New System.Drawing.Point(240, 20)
        Me.OptOrganizations.Name = "OptOrganizations"
        Me.OptOrganizations.Size = New System.Drawing.Size(101, 19)
        Me.OptOrganizations.TabIndex = 5
        Me.OptOrganizations.Text = "Organizations"
        Me.OptOrganizations.UseVisualStyleBackColor = True
        '
        'OptIndividuals
        '
        Me.OptIndividuals.AutoSize = True
        Me.OptIndividuals.Checked = True
        Me.OptIndividuals.Location = New System.Drawing.Point(149, 20)
        Me.OptIndividuals.Name = "OptIndividuals"
        Me.OptIndividuals.Size = New System.Drawing.Size(83, 19)
        Me.OptIndividuals.TabIndex = 4
        Me.OptIndividuals.TabStop = True
        Me.OptIndividuals.Text = "Individuals"
        Me.OptIndividuals.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Type of Members"
        '
        'EmailTab
        '
        Me.EmailTab.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.EmailTab.Controls.Add(Me.Label6)
        Me.EmailTab.Controls.Add(Me.Label4)
        Me.EmailTab.Controls.Add(Me.txtValidationCode)
        Me.EmailTab.Controls.Add(Me.txtEmailId)
        Me.EmailTab.Controls.Add(Me.Label2)
        Me.EmailTab.Controls.Add(Me.Label1)
        Me.EmailTab.Location = New System.Drawing.Point(4, 24)
        Me.EmailTab.Name = "EmailTab"
        Me.EmailTab.Padding = New System.Windows.Forms.Padding(3)
        Me.EmailTab.Size = New System.Drawing.Size(536, 244)
        Me.EmailTab.TabIndex = 3
        Me.EmailTab.Text = "Email Settings"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Red
        Me.Label6.Location = New System.Drawing.Point(117, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(117, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "*"
        '
        'txtValidationCode
        '
        Me.txtValidationCode.Location = New System.Drawing.Point(132, 62)
        Me.txtValidationCode.Name = "txtValidationCode"
        Me.txtValidationCode.Size = New System.Drawing.Size(313, 21)
        Me.txtValidationCode.TabIndex = 33
        '
        'txtEmailId
        '
        Me.txtEmailId.Location = New System.Drawing.Point(132, 22)
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(313, 21)
        Me.txtEmailId.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Validation Code"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Email Id"
        '
        'btnSendValidationCode
        '
        Me.btnSendValidationCode.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSendValidationCode.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendValidationCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSendValidationCode.Image = CType(resources.GetObject("btnSendValidationCode.Image"), System.Drawing.Image)
        Me.btnSendValidationCode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendValidationCode.Location = New System.Drawing.Point(22, 281)
        Me.btnSendValidationCode.Name = "btnSendValidationCode"
        Me.btnSendValidationCode.Size = New System.Drawing.Size(185, 30)
        Me.btnSendValidationCode.TabIndex = 1
        Me.btnSendValidationCode.Text = "Send &Validation Code"
        Me.btnSendValidationCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSendValidationCode.UseVisualStyleBackColor = False
        '
        'btnAnotherAccount
        '
        Me.btnAnotherAccount.BackColor = System.Drawing.Color.GhostWhite
        Me.btnAnotherAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnotherAccount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnAnotherAccount.Image = CType(resources.GetObject("btnAnotherAccount.Image"), System.Drawing.Image)
        Me.btnAnotherAccount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAnotherAccount.Location = New System.Drawing.Point(381, 281)
        Me.btnAnotherAccount.Name = "btnAnotherAccount"
        Me.btnAnotherAccount.Size = New System.Drawing.Size(154, 30)
        Me.btnAnotherAccount.TabIndex = 4
        Me.btnAnotherAccount.Text = "&Another Account"
        Me.btnAnotherAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAnotherAccount.UseVisualStyleBackColor = False
        '
        'frmFormSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(547, 311)
        Me.Controls.Add(Me.btnAnotherAccount)
        Me.Controls.Add(Me.btnSendValidationCode)
        Me.Controls.Add(Me.TabSettings)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmFormSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TabSettings.ResumeLayout(False)
        Me.MemberTab.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GenaralTab.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ProgrammerTab.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.EmailTab.ResumeLayout(False)
        Me.EmailTab.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents TabSettings As System.Windows.Forms.TabControl
    Friend WithEvents MemberTab As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInfo6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfo5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkInfo4 As System.Windows.Forms.CheckBox
    Friend WithEvents txtInfo9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txtInfo8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txtInfo7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txtInfo6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txtInfo5 As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo5 As System.Windows.Forms.Label
    Friend WithEvents txtInfo4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txtInfo3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txtInfo2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txtInfo1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents GenaralTab As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblOrganisation As System.Windows.Forms.Label
    Friend WithEvents lblIndividual As System.Windows.Forms.Label
    Friend WithEvents ddlSalutOrganization As System.Windows.Forms.ComboBox
    Friend WithEvents ddlSalutIndividual As System.Windows.Forms.ComboBox
    Friend WithEvents chkFeesShedule As System.Windows.Forms.CheckBox
    Friend WithEvents lblFeesShedule As System.Windows.Forms.Label
    Friend WithEvents chkFeesDues As System.Windows.Forms.CheckBox
    Friend WithEvents lblLastYearDue As System.Windows.Forms.Label
    Friend WithEvents cmbSenderPosition As System.Windows.Forms.ComboBox
    Friend WithEvents lblSenderCodePosition As System.Windows.Forms.Label
    Friend WithEvents txtSenderCode As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeSenderCode As System.Windows.Forms.CheckBox
    Friend WithEvents lblSenderCode As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents lblCountryCode As System.Windows.Forms.Label
    Friend WithEvents ProgrammerTab As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents OptOrganizations As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndividuals As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EmailTab As System.Windows.Forms.TabPage
    Friend WithEvents txtValidationCode As System.Windows.Forms.TextBox
    Friend WithEvents txtEmailId As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSendValidationCode As System.Windows.Forms.Button
    Friend WithEvents btnAnotherAccount As System.Windows.Forms.Button
End Class
