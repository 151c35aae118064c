<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBirthdayReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBirthdayReport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnView = New System.Windows.Forms.Button
        Me.cboDistrict = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboArea = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboMemberType = New System.Windows.Forms.ComboBox
        Me.dtpBirthday = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.dgvMember = New System.Windows.Forms.DataGridView
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btnSMS = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.pnlCustom = New System.Windows.Forms.Panel
        Me.pnlCustom1 = New System.Windows.Forms.Panel
        Me.chkCustomSelectAll = New System.Windows.Forms.CheckBox
        Me.btnCustomCancel = New System.Windows.Forms.Button
        Me.btnCustomOK = New System.Windows.Forms.Button
        Me.lstCustom = New System.Windows.Forms.ListView
        Me.grpOccassionalMsgs = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tblFormatSettings = New System.Windows.Forms.ToolStripButton
        Me.lnkSMSBal = New System.Windows.Forms.LinkLabel
        Me.rtxtSMS = New System.Windows.Forms.RichTextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnSmsTabRefresh = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.rbtEmail = New System.Windows.Forms.RadioButton
        Me.llbShowTotalSMS = New System.Windows.Forms.LinkLabel
        Me.rbtSMS = New System.Windows.Forms.RadioButton
        Me.lblSendTo = New System.Windows.Forms.Label
        Me.lbl = New System.Windows.Forms.Label
        Me.btnSendCancel = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.lblMsgCount = New System.Windows.Forms.Label
        Me.lblSMSCount = New System.Windows.Forms.Label
        Me.lblMsgLength = New System.Windows.Forms.Label
        Me.cmbFormat = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.rtxtSMSContent = New System.Windows.Forms.RichTextBox
        Me.tbSendSms = New System.Windows.Forms.TabControl
        Me.TbpSendSMS = New System.Windows.Forms.TabPage
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvMember, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.pnlCustom.SuspendLayout()
        Me.pnlCustom1.SuspendLayout()
        Me.grpOccassionalMsgs.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tbSendSms.SuspendLayout()
        Me.TbpSendSMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnView)
        Me.GroupBox1.Controls.Add(Me.cboDistrict)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cboArea)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboMemberType)
        Me.GroupBox1.Controls.Add(Me.dtpBirthday)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(5, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 82)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.GhostWhite
        Me.btnView.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnView.Location = New System.Drawing.Point(622, 33)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(82, 30)
        Me.btnView.TabIndex = 5
        Me.btnView.Text = "&View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnView.UseVisualStyleBackColor = False
        '
        'cboDistrict
        '
        Me.cboDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDistrict.FormattingEnabled = True
        Me.cboDistrict.Location = New System.Drawing.Point(389, 48)
        Me.cboDistrict.Name = "cboDistrict"
        Me.cboDistrict.Size = New System.Drawing.Size(201, 21)
        Me.cboDistrict.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(324, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "District"
        '
        'cboArea
        '
        Me.cboArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArea.FormattingEnabled = True
        Me.cboArea.Location = New System.Drawing.Point(389, 20)
        Me.cboArea.Name = "cboArea"
        Me.cboArea.Size = New System.Drawing.Size(201, 21)
        Me.cboArea.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(324, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Area"
        '
        'cboMemberType
        '
        Me.cboMemberType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMemberType.FormattingEnabled = True
        Me.cboMemberType.Location = New System.Drawing.Point(108, 48)
        Me.cboMemberType.Name = "cboMemberType"
        Me.cboMemberType.Size = New System.Drawing.Size(201, 21)
        Me.cboMemberType.TabIndex = 2
        '
        'dtpBirthday
        '
        Me.dtpBirthday.Checked = False
        Me.dtpBirthday.CustomFormat = "dd/MMM/yyyy"
        Me.dtpBirthday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpBirthday.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBirthday.Location = New System.Drawing.Point(108, 18)
        Me.dtpBirthday.MaxDate = New Date(2078, 12, 31, 0, 0, 0, 0)
        Me.dtpBirthday.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpBirthday.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpBirthday.Name = "dtpBirthday"
        Me.dtpBirthday.Size = New System.Drawing.Size(201, 23)
        Me.dtpBirthday.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Member Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Birthday"
        '
        'dgvMember
        '
        Me.dgvMember.AllowUserToAddRows = False
        Me.dgvMember.AllowUserToDeleteRows = False
        Me.dgvMember.AllowUserToResizeColumns = False
        Me.dgvMember.AllowUserToResizeRows = False
        Me.dgvMember.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMember.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dgvMember.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMember.Location = New System.Drawing.Point(5, 84)
        Me.dgvMember.MultiSelect = False
        Me.dgvMember.Name = "dgvMember"
        Me.dgvMember.RowHeadersVisible = False
        Me.dgvMember.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMember.Size = New System.Drawing.Size(744, 277)
        Me.dgvMember.TabIndex = 5
        Me.dgvMember.TabStop = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.chkSelectAll.Location = New System.Drawing.Point(8, 368)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(93, 20)
        Me.chkSelectAll.TabIndex = 6
        Me.chkSelectAll.Text = "Select &All"
        Me.chkSelectAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnSMS)
        Me.GroupBox7.Controls.Add(Me.btnRefresh)
        Me.GroupBox7.Controls.Add(Me.btnClose)
        Me.GroupBox7.Controls.Add(Me.btnPrint)
        Me.GroupBox7.Location = New System.Drawing.Point(5, 386)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(744, 46)
        Me.GroupBox7.TabIndex = 7
        Me.GroupBox7.TabStop = False
        '
        'btnSMS
        '
        Me.btnSMS.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSMS.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSMS.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSMS.Image = CType(resources.GetObject("btnSMS.Image"), System.Drawing.Image)
        Me.btnSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSMS.Location = New System.Drawing.Point(228, 13)
        Me.btnSMS.Name = "btnSMS"
        Me.btnSMS.Size = New System.Drawing.Size(107, 28)
        Me.btnSMS.TabIndex = 7
        Me.btnSMS.Text = "SMS/Email"
        Me.btnSMS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSMS.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(418, 13)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 28)
        Me.btnRefresh.TabIndex = 9
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(514, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 28)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(337, 13)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 28)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'pnlCustom
        '
        Me.pnlCustom.BackColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.pnlCustom.Controls.Add(Me.pnlCustom1)
        Me.pnlCustom.Location = New System.Drawing.Point(327, 166)
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Size = New System.Drawing.Size(221, 215)
        Me.pnlCustom.TabIndex = 412
        Me.pnlCustom.Visible = False
        '
        'pnlCustom1
        '
        Me.pnlCustom1.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.pnlCustom1.Controls.Add(Me.chkCustomSelectAll)
        Me.pnlCustom1.Controls.Add(Me.btnCustomCancel)
        Me.pnlCustom1.Controls.Add(Me.btnCustomOK)
        Me.pnlCustom1.Controls.Add(Me.lstCustom)
        Me.pnlCustom1.Location = New System.Drawing.Point(2, 1)
        Me.pnlCustom1.Name = "pnlCustom1"
        Me.pnlCustom1.Size = New System.Drawing.Size(218, 212)
        Me.pnlCustom1.TabIndex = 361
        '
        'chkCustomSelectAll
        '
        Me.chkCustomSelectAll.AutoSize = True
        Me.chkCustomSelectAll.Location = New System.Drawing.Point(6, 157)
        Me.chkCustomSelectAll.Name = "chkCustomSelectAll"
        Me.chkCustomSelectAll.Size = New System.Drawing.Size(70, 17)
        Me.chkCustomSelectAll.TabIndex = 1
        Me.chkCustomSelectAll.Text = "&Select All"
        Me.chkCustomSelectAll.UseVisualStyleBackColor = True
        '
        'btnCustomCancel
        '
        Me.btnCustomCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnCustomCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCustomCancel.Image = CType(resources.GetObject("btnCustomCancel.Image"), System.Drawing.Image)
        Me.btnCustomCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCustomCancel.Location = New System.Drawing.Point(109, 177)
        Me.btnCustomCancel.Name = "btnCustomCancel"
        Me.btnCustomCancel.Size = New System.Drawing.Size(77, 30)
        Me.btnCustomCancel.TabIndex = 3
        Me.btnCustomCancel.Text = "&Cancel"
        Me.btnCustomCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCustomCancel.UseVisualStyleBackColor = False
        '
        'btnCustomOK
        '
        Me.btnCustomOK.BackColor = System.Drawing.Color.GhostWhite
        Me.btnCustomOK.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCustomOK.Image = CType(resources.GetObject("btnCustomOK.Image"), System.Drawing.Image)
        Me.btnCustomOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCustomOK.Location = New System.Drawing.Point(48, 177)
        Me.btnCustomOK.Name = "btnCustomOK"
        Me.btnCustomOK.Size = New System.Drawing.Size(59, 30)
        Me.btnCustomOK.TabIndex = 2
        Me.btnCustomOK.Text = "&OK"
        Me.btnCustomOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCustomOK.UseVisualStyleBackColor = False
        '
        'lstCustom
        '
        Me.lstCustom.Location = New System.Drawing.Point(-1, -1)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(219, 155)
        Me.lstCustom.TabIndex = 0
        Me.lstCustom.UseCompatibleStateImageBehavior = False
        '
        'grpOccassionalMsgs
        '
        Me.grpOccassionalMsgs.BackColor = System.Drawing.Color.White
        Me.grpOccassionalMsgs.Controls.Add(Me.ToolStrip1)
        Me.grpOccassionalMsgs.Location = New System.Drawing.Point(523, 33)
        Me.grpOccassionalMsgs.Name = "grpOccassionalMsgs"
        Me.grpOccassionalMsgs.Size = New System.Drawing.Size(22, 20)
        Me.grpOccassionalMsgs.TabIndex = 6
        Me.grpOccassionalMsgs.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tblFormatSettings})
        Me.ToolStrip1.Location = New System.Drawing.Point(-10, -1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "Insert Occasional Messages"
        '
        'tblFormatSettings
        '
        Me.tblFormatSettings.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tblFormatSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tblFormatSettings.Image = CType(resources.GetObject("tblFormatSettings.Image"), System.Drawing.Image)
        Me.tblFormatSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tblFormatSettings.Name = "tblFormatSettings"
        Me.tblFormatSettings.Size = New System.Drawing.Size(23, 22)
        Me.tblFormatSettings.Text = "ToolStripButton1"
        Me.tblFormatSettings.ToolTipText = "Format Settings"
        '
        'lnkSMSBal
        '
        Me.lnkSMSBal.AutoSize = True
        Me.lnkSMSBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSMSBal.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkSMSBal.Location = New System.Drawing.Point(468, 331)
        Me.lnkSMSBal.Name = "lnkSMSBal"
        Me.lnkSMSBal.Size = New System.Drawing.Size(146, 17)
        Me.lnkSMSBal.TabIndex = 8
        Me.lnkSMSBal.TabStop = True
        Me.lnkSMSBal.Text = "Show SMS Balance"
        '
        'rtxtSMS
        '
        Me.rtxtSMS.BackColor = System.Drawing.SystemColors.Window
        Me.rtxtSMS.Location = New System.Drawing.Point(6, 58)
        Me.rtxtSMS.MaxLength = 10000
        Me.rtxtSMS.Name = "rtxtSMS"
        Me.rtxtSMS.Size = New System.Drawing.Size(612, 170)
        Me.rtxtSMS.TabIndex = 4
        Me.rtxtSMS.Text = ""
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 324)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(225, 16)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Approx. SMS Count of One Message"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(10, 305)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(199, 16)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Approx. Length of One Message"
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.GhostWhite
        Me.btnNext.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(578, 31)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 25)
        Me.btnNext.TabIndex = 2
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnSmsTabRefresh
        '
        Me.btnSmsTabRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSmsTabRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSmsTabRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSmsTabRefresh.Image = CType(resources.GetObject("btnSmsTabRefresh.Image"), System.Drawing.Image)
        Me.btnSmsTabRefresh.Location = New System.Drawing.Point(287, 5)
        Me.btnSmsTabRefresh.Name = "btnSmsTabRefresh"
        Me.btnSmsTabRefresh.Size = New System.Drawing.Size(30, 24)
        Me.btnSmsTabRefresh.TabIndex = 5
        Me.btnSmsTabRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSmsTabRefresh.UseVisualStyleBackColor = False
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrev.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Location = New System.Drawing.Point(547, 31)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 25)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rbtEmail)
        Me.GroupBox9.Controls.Add(Me.llbShowTotalSMS)
        Me.GroupBox9.Controls.Add(Me.rbtSMS)
        Me.GroupBox9.Controls.Add(Me.lblSendTo)
        Me.GroupBox9.Controls.Add(Me.lbl)
        Me.GroupBox9.Controls.Add(Me.btnSendCancel)
        Me.GroupBox9.Controls.Add(Me.btnSend)
        Me.GroupBox9.Controls.Add(Me.lblMsgCount)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 344)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(615, 50)
        Me.GroupBox9.TabIndex = 9
        Me.GroupBox9.TabStop = False
        '
        'rbtEmail
        '
        Me.rbtEmail.AutoSize = True
        Me.rbtEmail.Enabled = False
        Me.rbtEmail.Location = New System.Drawing.Point(388, 20)
        Me.rbtEmail.Name = "rbtEmail"
        Me.rbtEmail.Size = New System.Drawing.Size(60, 20)
        Me.rbtEmail.TabIndex = 357
        Me.rbtEmail.TabStop = True
        Me.rbtEmail.Text = "Email"
        Me.rbtEmail.UseVisualStyleBackColor = True
        '
        'llbShowTotalSMS
        '
        Me.llbShowTotalSMS.AutoSize = True
        Me.llbShowTotalSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llbShowTotalSMS.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.llbShowTotalSMS.Location = New System.Drawing.Point(20, 26)
        Me.llbShowTotalSMS.Name = "llbShowTotalSMS"
        Me.llbShowTotalSMS.Size = New System.Drawing.Size(125, 17)
        Me.llbShowTotalSMS.TabIndex = 2
        Me.llbShowTotalSMS.TabStop = True
        Me.llbShowTotalSMS.Text = "Show Total SMS"
        '
        'rbtSMS
        '
        Me.rbtSMS.AutoSize = True
        Me.rbtSMS.Location = New System.Drawing.Point(327, 20)
        Me.rbtSMS.Name = "rbtSMS"
        Me.rbtSMS.Size = New System.Drawing.Size(55, 20)
        Me.rbtSMS.TabIndex = 356
        Me.rbtSMS.TabStop = True
        Me.rbtSMS.Text = "SMS"
        Me.rbtSMS.UseVisualStyleBackColor = True
        '
        'lblSendTo
        '
        Me.lblSendTo.AutoSize = True
        Me.lblSendTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendTo.Location = New System.Drawing.Point(289, 26)
        Me.lblSendTo.Name = "lblSendTo"
        Me.lblSendTo.Size = New System.Drawing.Size(16, 16)
        Me.lblSendTo.TabIndex = 353
        Me.lblSendTo.Text = "0"
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Location = New System.Drawing.Point(211, 26)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(72, 16)
        Me.lbl.TabIndex = 4
        Me.lbl.Text = "Sending to"
        '
        'btnSendCancel
        '
        Me.btnSendCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSendCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSendCancel.Image = CType(resources.GetObject("btnSendCancel.Image"), System.Drawing.Image)
        Me.btnSendCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendCancel.Location = New System.Drawing.Point(530, 12)
        Me.btnSendCancel.Name = "btnSendCancel"
        Me.btnSendCancel.Size = New System.Drawing.Size(77, 30)
        Me.btnSendCancel.TabIndex = 1
        Me.btnSendCancel.Text = "&Cancel"
        Me.btnSendCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSendCancel.UseVisualStyleBackColor = False
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSend.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.Location = New System.Drawing.Point(452, 12)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 30)
        Me.btnSend.TabIndex = 0
        Me.btnSend.Text = "&Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'lblMsgCount
        '
        Me.lblMsgCount.AutoSize = True
        Me.lblMsgCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgCount.Location = New System.Drawing.Point(151, 26)
        Me.lblMsgCount.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblMsgCount.Name = "lblMsgCount"
        Me.lblMsgCount.Size = New System.Drawing.Size(40, 16)
        Me.lblMsgCount.TabIndex = 15
        Me.lblMsgCount.Text = "0"
        '
        'lblSMSCount
        '
        Me.lblSMSCount.AutoSize = True
        Me.lblSMSCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSCount.Location = New System.Drawing.Point(233, 324)
        Me.lblSMSCount.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblSMSCount.Name = "lblSMSCount"
        Me.lblSMSCount.Size = New System.Drawing.Size(40, 16)
        Me.lblSMSCount.TabIndex = 13
        Me.lblSMSCount.Text = "0"
        '
        'lblMsgLength
        '
        Me.lblMsgLength.AutoSize = True
        Me.lblMsgLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgLength.Location = New System.Drawing.Point(233, 305)
        Me.lblMsgLength.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblMsgLength.Name = "lblMsgLength"
        Me.lblMsgLength.Size = New System.Drawing.Size(40, 16)
        Me.lblMsgLength.TabIndex = 9
        Me.lblMsgLength.Text = "0"
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(61, 6)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(225, 23)
        Me.cmbFormat.TabIndex = 0
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(8, 38)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(99, 16)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "SMS Preview"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(8, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Format"
        '
        'rtxtSMSContent
        '
        Me.rtxtSMSContent.Location = New System.Drawing.Point(6, 233)
        Me.rtxtSMSContent.MaxLength = 500
        Me.rtxtSMSContent.Name = "rtxtSMSContent"
        Me.rtxtSMSContent.Size = New System.Drawing.Size(612, 67)
        Me.rtxtSMSContent.TabIndex = 7
        Me.rtxtSMSContent.Text = ""
        '
        'tbSendSms
        '
        Me.tbSendSms.Controls.Add(Me.TbpSendSMS)
        Me.tbSendSms.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSendSms.Location = New System.Drawing.Point(57, 7)
        Me.tbSendSms.Name = "tbSendSms"
        Me.tbSendSms.SelectedIndex = 0
        Me.tbSendSms.ShowToolTips = True
        Me.tbSendSms.Size = New System.Drawing.Size(632, 427)
        Me.tbSendSms.TabIndex = 413
        '
        'TbpSendSMS
        '
        Me.TbpSendSMS.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TbpSendSMS.Controls.Add(Me.grpOccassionalMsgs)
        Me.TbpSendSMS.Controls.Add(Me.lnkSMSBal)
        Me.TbpSendSMS.Controls.Add(Me.rtxtSMS)
        Me.TbpSendSMS.Controls.Add(Me.Label16)
        Me.TbpSendSMS.Controls.Add(Me.Label21)
        Me.TbpSendSMS.Controls.Add(Me.btnNext)
        Me.TbpSendSMS.Controls.Add(Me.btnSmsTabRefresh)
        Me.TbpSendSMS.Controls.Add(Me.btnPrev)
        Me.TbpSendSMS.Controls.Add(Me.GroupBox9)
        Me.TbpSendSMS.Controls.Add(Me.lblSMSCount)
        Me.TbpSendSMS.Controls.Add(Me.lblMsgLength)
        Me.TbpSendSMS.Controls.Add(Me.cmbFormat)
        Me.TbpSendSMS.Controls.Add(Me.Label20)
        Me.TbpSendSMS.Controls.Add(Me.Label19)
        Me.TbpSendSMS.Controls.Add(Me.rtxtSMSContent)
        Me.TbpSendSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TbpSendSMS.Location = New System.Drawing.Point(4, 24)
        Me.TbpSendSMS.Name = "TbpSendSMS"
        Me.TbpSendSMS.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpSendSMS.Size = New System.Drawing.Size(624, 399)
        Me.TbpSendSMS.TabIndex = 0
        Me.TbpSendSMS.Text = "Send SMS/Email"
        '
        'frmBirthdayReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(753, 436)
        Me.Controls.Add(Me.tbSendSms)
        Me.Controls.Add(Me.pnlCustom)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.dgvMember)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmBirthdayReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Birthday Report"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvMember, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.pnlCustom.ResumeLayout(False)
        Me.pnlCustom1.ResumeLayout(False)
        Me.pnlCustom1.PerformLayout()
        Me.grpOccassionalMsgs.ResumeLayout(False)
        Me.grpOccassionalMsgs.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.tbSendSms.ResumeLayout(False)
        Me.TbpSendSMS.ResumeLayout(False)
        Me.TbpSendSMS.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpBirthday As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboMemberType As System.Windows.Forms.ComboBox
    Friend WithEvents cboDistrict As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboArea As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents dgvMember As System.Windows.Forms.DataGridView
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSMS As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents pnlCustom1 As System.Windows.Forms.Panel
    Friend WithEvents chkCustomSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnCustomCancel As System.Windows.Forms.Button
    Friend WithEvents btnCustomOK As System.Windows.Forms.Button
    Friend WithEvents lstCustom As System.Windows.Forms.ListView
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
    Friend WithEvents rbtEmail As System.Windows.Forms.RadioButton
    Friend WithEvents llbShowTotalSMS As System.Windows.Forms.LinkLabel
    Friend WithEvents rbtSMS As System.Windows.Forms.RadioButton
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
    Friend WithEvents tbSendSms As System.Windows.Forms.TabControl
    Friend WithEvents TbpSendSMS As System.Windows.Forms.TabPage
End Class
