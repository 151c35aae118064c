Partial Class rptDueListSummary
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptDueListSummary))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GbxSortBy = New System.Windows.Forms.GroupBox
        Me.rbnMembershipNo = New System.Windows.Forms.RadioButton
        Me.rbnName = New System.Windows.Forms.RadioButton
        Me.cboFees = New System.Windows.Forms.ComboBox
        Me.lblFees = New System.Windows.Forms.Label
        Me.btnView = New System.Windows.Forms.Button
        Me.cboFeesCategory = New System.Windows.Forms.ComboBox
        Me.lblFeesCategory = New System.Windows.Forms.Label
        Me.cboInstallment = New System.Windows.Forms.ComboBox
        Me.lblInstallment = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.dgvDueList = New System.Windows.Forms.DataGridView
        Me.btnPrint = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.btnSMS = New System.Windows.Forms.Button
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.rbtEmail = New System.Windows.Forms.RadioButton
        Me.rbtSMS = New System.Windows.Forms.RadioButton
        Me.grpFormatSettings = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tblFormatSettings = New System.Windows.Forms.ToolStripButton
        Me.txtSMSPreview = New System.Windows.Forms.RichTextBox
        Me.btnSmsTabRefresh = New System.Windows.Forms.Button
        Me.gbFormatSettings = New System.Windows.Forms.GroupBox
        Me.btnRefreshSMSFormat = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnDeleteSMSFormat = New System.Windows.Forms.Button
        Me.btnSaveSMSFormat = New System.Windows.Forms.Button
        Me.chkSelectedContents = New System.Windows.Forms.CheckedListBox
        Me.chkContents = New System.Windows.Forms.CheckedListBox
        Me.btnUp = New System.Windows.Forms.Button
        Me.btnAddContents = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnRemoveContents = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblOffPhNo = New System.Windows.Forms.Label
        Me.txtFormat8 = New System.Windows.Forms.TextBox
        Me.txtFormat7 = New System.Windows.Forms.TextBox
        Me.txtFormat6 = New System.Windows.Forms.TextBox
        Me.txtFormat5 = New System.Windows.Forms.TextBox
        Me.txtFormat4 = New System.Windows.Forms.TextBox
        Me.txtFormat3 = New System.Windows.Forms.TextBox
        Me.txtFormat2 = New System.Windows.Forms.TextBox
        Me.txtFormat1 = New System.Windows.Forms.TextBox
        Me.ddlSMSFormat = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.lblSendTo = New System.Windows.Forms.Label
        Me.lblSendTo1 = New System.Windows.Forms.Label
        Me.brnSendSMSCancel = New System.Windows.Forms.Button
        Me.btnSend = New System.Windows.Forms.Button
        Me.lblSendingTo = New System.Windows.Forms.Label
        Me.lblSendingTo1 = New System.Windows.Forms.Label
        Me.lnkSMSBal = New System.Windows.Forms.LinkLabel
        Me.Label27 = New System.Windows.Forms.Label
        Me.ddlSendSMSFormat = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.lblMsgLength = New System.Windows.Forms.Label
        Me.lblSMSCount = New System.Windows.Forms.Label
        Me.tbSendSMS = New System.Windows.Forms.TabControl
        Me.GroupBox1.SuspendLayout()
        Me.GbxSortBy.SuspendLayout()
        CType(Me.dgvDueList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpFormatSettings.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.gbFormatSettings.SuspendLayout()
        Me.tbSendSMS.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GbxSortBy)
        Me.GroupBox1.Controls.Add(Me.cboFees)
        Me.GroupBox1.Controls.Add(Me.lblFees)
        Me.GroupBox1.Controls.Add(Me.btnView)
        Me.GroupBox1.Controls.Add(Me.cboFeesCategory)
        Me.GroupBox1.Controls.Add(Me.lblFeesCategory)
        Me.GroupBox1.Controls.Add(Me.cboInstallment)
        Me.GroupBox1.Controls.Add(Me.lblInstallment)
        Me.GroupBox1.Location = New System.Drawing.Point(5, -3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(918, 99)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GbxSortBy
        '
        Me.GbxSortBy.Controls.Add(Me.rbnMembershipNo)
        Me.GbxSortBy.Controls.Add(Me.rbnName)
        Me.GbxSortBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.GbxSortBy.Location = New System.Drawing.Point(386, 43)
        Me.GbxSortBy.Name = "GbxSortBy"
        Me.GbxSortBy.Size = New System.Drawing.Size(291, 50)
        Me.GbxSortBy.TabIndex = 288
        Me.GbxSortBy.TabStop = False
        Me.GbxSortBy.Text = "Sort By"
        '
        'rbnMembershipNo
        '
        Me.rbnMembershipNo.AutoSize = True
        Me.rbnMembershipNo.Location = New System.Drawing.Point(128, 20)
        Me.rbnMembershipNo.Name = "rbnMembershipNo"
        Me.rbnMembershipNo.Size = New System.Drawing.Size(125, 20)
        Me.rbnMembershipNo.TabIndex = 1
        Me.rbnMembershipNo.TabStop = True
        Me.rbnMembershipNo.Text = "Membership No."
        Me.rbnMembershipNo.UseVisualStyleBackColor = True
        '
        'rbnName
        '
        Me.rbnName.AutoSize = True
        Me.rbnName.Location = New System.Drawing.Point(27, 20)
        Me.rbnName.Name = "rbnName"
        Me.rbnName.Size = New System.Drawing.Size(63, 20)
        Me.rbnName.TabIndex = 0
        Me.rbnName.TabStop = True
        Me.rbnName.Text = "Name"
        Me.rbnName.UseVisualStyleBackColor = True
        '
        'cboFees
        '
        Me.cboFees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFees.FormattingEnabled = True
        Me.cboFees.Location = New System.Drawing.Point(426, 14)
        Me.cboFees.Name = "cboFees"
        Me.cboFees.Size = New System.Drawing.Size(251, 23)
        Me.cboFees.TabIndex = 2
        '
        'lblFees
        '
        Me.lblFees.AutoSize = True
        Me.lblFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFees.Location = New System.Drawing.Point(381, 17)
        Me.lblFees.Name = "lblFees"
        Me.lblFees.Size = New System.Drawing.Size(39, 16)
        Me.lblFees.TabIndex = 287
        Me.lblFees.Text = "Fees"
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.GhostWhite
        Me.btnView.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnView.Location = New System.Drawing.Point(837, 55)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 30)
        Me.btnView.TabIndex = 3
        Me.btnView.Text = "&View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnView.UseVisualStyleBackColor = False
        '
        'cboFeesCategory
        '
        Me.cboFeesCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeesCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeesCategory.FormattingEnabled = True
        Me.cboFeesCategory.Location = New System.Drawing.Point(115, 14)
        Me.cboFeesCategory.Name = "cboFeesCategory"
        Me.cboFeesCategory.Size = New System.Drawing.Size(251, 23)
        Me.cboFeesCategory.TabIndex = 0
        '
        'lblFeesCategory
        '
        Me.lblFeesCategory.AutoSize = True
        Me.lblFeesCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeesCategory.Location = New System.Drawing.Point(12, 17)
        Me.lblFeesCategory.Name = "lblFeesCategory"
        Me.lblFeesCategory.Size = New System.Drawing.Size(97, 16)
        Me.lblFeesCategory.TabIndex = 8
        Me.lblFeesCategory.Text = "Fees Category"
        '
        'cboInstallment
        '
        Me.cboInstallment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstallment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.cboInstallment.FormattingEnabled = True
        Me.cboInstallment.Location = New System.Drawing.Point(115, 43)
        Me.cboInstallment.Name = "cboInstallment"
        Me.cboInstallment.Size = New System.Drawing.Size(251, 23)
        Me.cboInstallment.TabIndex = 1
        '
        'lblInstallment
        '
        Me.lblInstallment.AutoSize = True
        Me.lblInstallment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.lblInstallment.Location = New System.Drawing.Point(12, 45)
        Me.lblInstallment.Name = "lblInstallment"
        Me.lblInstallment.Size = New System.Drawing.Size(103, 16)
        Me.lblInstallment.TabIndex = 285
        Me.lblInstallment.Text = "Installment Upto"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(423, 15)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 28)
        Me.btnRefresh.TabIndex = 2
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
        Me.btnClose.Location = New System.Drawing.Point(521, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(73, 28)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'dgvDueList
        '
        Me.dgvDueList.AllowUserToAddRows = False
        Me.dgvDueList.AllowUserToDeleteRows = False
        Me.dgvDueList.AllowUserToResizeColumns = False
        Me.dgvDueList.AllowUserToResizeRows = False
        Me.dgvDueList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvDueList.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dgvDueList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDueList.Location = New System.Drawing.Point(5, 102)
        Me.dgvDueList.MultiSelect = False
        Me.dgvDueList.Name = "dgvDueList"
        Me.dgvDueList.RowHeadersVisible = False
        Me.dgvDueList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDueList.Size = New System.Drawing.Size(925, 356)
        Me.dgvDueList.TabIndex = 1
        Me.dgvDueList.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(348, 15)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(67, 28)
        Me.btnPrint.TabIndex = 1
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkSelectAll)
        Me.GroupBox2.Controls.Add(Me.btnSMS)
        Me.GroupBox2.Controls.Add(Me.btnPrint)
        Me.GroupBox2.Controls.Add(Me.btnRefresh)
        Me.GroupBox2.Controls.Add(Me.btnClose)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 458)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(925, 54)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.chkSelectAll.Location = New System.Drawing.Point(6, 15)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(93, 20)
        Me.chkSelectAll.TabIndex = 1
        Me.chkSelectAll.Text = "Select &All"
        Me.chkSelectAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'btnSMS
        '
        Me.btnSMS.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSMS.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSMS.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSMS.Image = CType(resources.GetObject("btnSMS.Image"), System.Drawing.Image)
        Me.btnSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSMS.Location = New System.Drawing.Point(231, 15)
        Me.btnSMS.Name = "btnSMS"
        Me.btnSMS.Size = New System.Drawing.Size(111, 28)
        Me.btnSMS.TabIndex = 0
        Me.btnSMS.Text = "S&MS/Email"
        Me.btnSMS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSMS.UseVisualStyleBackColor = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.rbtEmail)
        Me.TabPage1.Controls.Add(Me.rbtSMS)
        Me.TabPage1.Controls.Add(Me.grpFormatSettings)
        Me.TabPage1.Controls.Add(Me.txtSMSPreview)
        Me.TabPage1.Controls.Add(Me.btnSmsTabRefresh)
        Me.TabPage1.Controls.Add(Me.gbFormatSettings)
        Me.TabPage1.Controls.Add(Me.btnNext)
        Me.TabPage1.Controls.Add(Me.btnPrev)
        Me.TabPage1.Controls.Add(Me.lblSendTo)
        Me.TabPage1.Controls.Add(Me.lblSendTo1)
        Me.TabPage1.Controls.Add(Me.brnSendSMSCancel)
        Me.TabPage1.Controls.Add(Me.btnSend)
        Me.TabPage1.Controls.Add(Me.lblSendingTo)
        Me.TabPage1.Controls.Add(Me.lblSendingTo1)
        Me.TabPage1.Controls.Add(Me.lnkSMSBal)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.ddlSendSMSFormat)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.lblMsgLength)
        Me.TabPage1.Controls.Add(Me.lblSMSCount)
        Me.TabPage1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(541, 413)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SEND SMS/E-mail"
        '
        'rbtEmail
        '
        Me.rbtEmail.AutoSize = True
        Me.rbtEmail.Enabled = False
        Me.rbtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtEmail.Location = New System.Drawing.Point(271, 372)
        Me.rbtEmail.Name = "rbtEmail"
        Me.rbtEmail.Size = New System.Drawing.Size(65, 20)
        Me.rbtEmail.TabIndex = 384
        Me.rbtEmail.Text = "Email"
        Me.rbtEmail.UseVisualStyleBackColor = True
        '
        'rbtSMS
        '
        Me.rbtSMS.AutoSize = True
        Me.rbtSMS.Checked = True
        Me.rbtSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtSMS.Location = New System.Drawing.Point(207, 372)
        Me.rbtSMS.Name = "rbtSMS"
        Me.rbtSMS.Size = New System.Drawing.Size(58, 20)
        Me.rbtSMS.TabIndex = 383
        Me.rbtSMS.TabStop = True
        Me.rbtSMS.Text = "SMS"
        Me.rbtSMS.UseVisualStyleBackColor = True
        '
        'grpFormatSettings
        '
        Me.grpFormatSettings.BackColor = System.Drawing.Color.White
        Me.grpFormatSettings.Controls.Add(Me.ToolStrip1)
        Me.grpFormatSettings.Location = New System.Drawing.Point(398, 20)
        Me.grpFormatSettings.Name = "grpFormatSettings"
        Me.grpFormatSettings.Size = New System.Drawing.Size(22, 20)
        Me.grpFormatSettings.TabIndex = 3
        Me.grpFormatSettings.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tblFormatSettings})
        Me.ToolStrip1.Location = New System.Drawing.Point(-10, -1)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(35, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.TabStop = True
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
        'txtSMSPreview
        '
        Me.txtSMSPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSPreview.Location = New System.Drawing.Point(107, 45)
        Me.txtSMSPreview.Name = "txtSMSPreview"
        Me.txtSMSPreview.ReadOnly = True
        Me.txtSMSPreview.Size = New System.Drawing.Size(389, 275)
        Me.txtSMSPreview.TabIndex = 6
        Me.txtSMSPreview.TabStop = False
        Me.txtSMSPreview.Text = ""
        '
        'btnSmsTabRefresh
        '
        Me.btnSmsTabRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSmsTabRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSmsTabRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSmsTabRefresh.Image = CType(resources.GetObject("btnSmsTabRefresh.Image"), System.Drawing.Image)
        Me.btnSmsTabRefresh.Location = New System.Drawing.Point(360, 19)
        Me.btnSmsTabRefresh.Name = "btnSmsTabRefresh"
        Me.btnSmsTabRefresh.Size = New System.Drawing.Size(30, 24)
        Me.btnSmsTabRefresh.TabIndex = 2
        Me.btnSmsTabRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSmsTabRefresh.UseVisualStyleBackColor = False
        '
        'gbFormatSettings
        '
        Me.gbFormatSettings.Controls.Add(Me.btnRefreshSMSFormat)
        Me.gbFormatSettings.Controls.Add(Me.btnBack)
        Me.gbFormatSettings.Controls.Add(Me.btnDeleteSMSFormat)
        Me.gbFormatSettings.Controls.Add(Me.btnSaveSMSFormat)
        Me.gbFormatSettings.Controls.Add(Me.chkSelectedContents)
        Me.gbFormatSettings.Controls.Add(Me.chkContents)
        Me.gbFormatSettings.Controls.Add(Me.btnUp)
        Me.gbFormatSettings.Controls.Add(Me.btnAddContents)
        Me.gbFormatSettings.Controls.Add(Me.Label24)
        Me.gbFormatSettings.Controls.Add(Me.Label25)
        Me.gbFormatSettings.Controls.Add(Me.btnDown)
        Me.gbFormatSettings.Controls.Add(Me.btnRemoveContents)
        Me.gbFormatSettings.Controls.Add(Me.Label16)
        Me.gbFormatSettings.Controls.Add(Me.Label17)
        Me.gbFormatSettings.Controls.Add(Me.Label18)
        Me.gbFormatSettings.Controls.Add(Me.Label19)
        Me.gbFormatSettings.Controls.Add(Me.Label20)
        Me.gbFormatSettings.Controls.Add(Me.Label21)
        Me.gbFormatSettings.Controls.Add(Me.Label22)
        Me.gbFormatSettings.Controls.Add(Me.Label23)
        Me.gbFormatSettings.Controls.Add(Me.lblOffPhNo)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat8)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat7)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat6)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat5)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat4)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat3)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat2)
        Me.gbFormatSettings.Controls.Add(Me.txtFormat1)
        Me.gbFormatSettings.Controls.Add(Me.ddlSMSFormat)
        Me.gbFormatSettings.Controls.Add(Me.Label15)
        Me.gbFormatSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFormatSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gbFormatSettings.Location = New System.Drawing.Point(3, 6)
        Me.gbFormatSettings.Name = "gbFormatSettings"
        Me.gbFormatSettings.Size = New System.Drawing.Size(533, 413)
        Me.gbFormatSettings.TabIndex = 0
        Me.gbFormatSettings.TabStop = False
        Me.gbFormatSettings.Text = "Format Settings"
        '
        'btnRefreshSMSFormat
        '
        Me.btnRefreshSMSFormat.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefreshSMSFormat.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshSMSFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefreshSMSFormat.Image = CType(resources.GetObject("btnRefreshSMSFormat.Image"), System.Drawing.Image)
        Me.btnRefreshSMSFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefreshSMSFormat.Location = New System.Drawing.Point(334, 373)
        Me.btnRefreshSMSFormat.Name = "btnRefreshSMSFormat"
        Me.btnRefreshSMSFormat.Size = New System.Drawing.Size(90, 35)
        Me.btnRefreshSMSFormat.TabIndex = 17
        Me.btnRefreshSMSFormat.Text = "&Refresh"
        Me.btnRefreshSMSFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefreshSMSFormat.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBack.Location = New System.Drawing.Point(434, 373)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 35)
        Me.btnBack.TabIndex = 18
        Me.btnBack.Text = "&BACK"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnDeleteSMSFormat
        '
        Me.btnDeleteSMSFormat.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDeleteSMSFormat.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteSMSFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDeleteSMSFormat.Image = CType(resources.GetObject("btnDeleteSMSFormat.Image"), System.Drawing.Image)
        Me.btnDeleteSMSFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteSMSFormat.Location = New System.Drawing.Point(244, 373)
        Me.btnDeleteSMSFormat.Name = "btnDeleteSMSFormat"
        Me.btnDeleteSMSFormat.Size = New System.Drawing.Size(83, 35)
        Me.btnDeleteSMSFormat.TabIndex = 16
        Me.btnDeleteSMSFormat.Text = "&Delete"
        Me.btnDeleteSMSFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteSMSFormat.UseVisualStyleBackColor = False
        '
        'btnSaveSMSFormat
        '
        Me.btnSaveSMSFormat.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSaveSMSFormat.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSMSFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSaveSMSFormat.Image = CType(resources.GetObject("btnSaveSMSFormat.Image"), System.Drawing.Image)
        Me.btnSaveSMSFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveSMSFormat.Location = New System.Drawing.Point(162, 373)
        Me.btnSaveSMSFormat.Name = "btnSaveSMSFormat"
        Me.btnSaveSMSFormat.Size = New System.Drawing.Size(73, 35)
        Me.btnSaveSMSFormat.TabIndex = 15
        Me.btnSaveSMSFormat.Text = "&Save"
        Me.btnSaveSMSFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveSMSFormat.UseVisualStyleBackColor = False
        '
        'chkSelectedContents
        '
        Me.chkSelectedContents.CheckOnClick = True
        Me.chkSelectedContents.FormattingEnabled = True
        Me.chkSelectedContents.Location = New System.Drawing.Point(288, 285)
        Me.chkSelectedContents.Name = "chkSelectedContents"
        Me.chkSelectedContents.Size = New System.Drawing.Size(190, 84)
        Me.chkSelectedContents.TabIndex = 11
        '
        'chkContents
        '
        Me.chkContents.CheckOnClick = True
        Me.chkContents.FormattingEnabled = True
        Me.chkContents.Items.AddRange(New Object() {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7", "Membership No.", "Name", "Installment", "Due Amount"})
        Me.chkContents.Location = New System.Drawing.Point(46, 285)
        Me.chkContents.Name = "chkContents"
        Me.chkContents.Size = New System.Drawing.Size(190, 84)
        Me.chkContents.TabIndex = 9
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUp.Location = New System.Drawing.Point(486, 299)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(30, 28)
        Me.btnUp.TabIndex = 13
        Me.btnUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnAddContents
        '
        Me.btnAddContents.BackColor = System.Drawing.Color.GhostWhite
        Me.btnAddContents.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddContents.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnAddContents.Image = CType(resources.GetObject("btnAddContents.Image"), System.Drawing.Image)
        Me.btnAddContents.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddContents.Location = New System.Drawing.Point(249, 298)
        Me.btnAddContents.Name = "btnAddContents"
        Me.btnAddContents.Size = New System.Drawing.Size(30, 28)
        Me.btnAddContents.TabIndex = 10
        Me.btnAddContents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddContents.UseVisualStyleBackColor = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(294, 266)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(117, 16)
        Me.Label24.TabIndex = 401
        Me.Label24.Text = "Selected Contents"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(46, 266)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 16)
        Me.Label25.TabIndex = 400
        Me.Label25.Text = "Available Contents"
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDown.Location = New System.Drawing.Point(486, 333)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(30, 28)
        Me.btnDown.TabIndex = 14
        Me.btnDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnRemoveContents
        '
        Me.btnRemoveContents.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRemoveContents.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveContents.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRemoveContents.Image = CType(resources.GetObject("btnRemoveContents.Image"), System.Drawing.Image)
        Me.btnRemoveContents.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRemoveContents.Location = New System.Drawing.Point(249, 332)
        Me.btnRemoveContents.Name = "btnRemoveContents"
        Me.btnRemoveContents.Size = New System.Drawing.Size(30, 28)
        Me.btnRemoveContents.TabIndex = 12
        Me.btnRemoveContents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveContents.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(92, 27)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(12, 13)
        Me.Label16.TabIndex = 399
        Me.Label16.Text = "*"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(11, 253)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 16)
        Me.Label17.TabIndex = 397
        Me.Label17.Text = "Text 7"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(11, 230)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(44, 16)
        Me.Label18.TabIndex = 395
        Me.Label18.Text = "Text 6"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(11, 207)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 16)
        Me.Label19.TabIndex = 393
        Me.Label19.Text = "Text 5"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(11, 185)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 16)
        Me.Label20.TabIndex = 391
        Me.Label20.Text = "Text 4"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(11, 164)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 16)
        Me.Label21.TabIndex = 389
        Me.Label21.Text = "Text 3"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(11, 141)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 16)
        Me.Label22.TabIndex = 387
        Me.Label22.Text = "Text 2"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(11, 77)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 16)
        Me.Label23.TabIndex = 385
        Me.Label23.Text = "Content"
        '
        'lblOffPhNo
        '
        Me.lblOffPhNo.AutoSize = True
        Me.lblOffPhNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffPhNo.ForeColor = System.Drawing.Color.Black
        Me.lblOffPhNo.Location = New System.Drawing.Point(11, 55)
        Me.lblOffPhNo.Name = "lblOffPhNo"
        Me.lblOffPhNo.Size = New System.Drawing.Size(44, 16)
        Me.lblOffPhNo.TabIndex = 383
        Me.lblOffPhNo.Text = "Text 1"
        '
        'txtFormat8
        '
        Me.txtFormat8.Location = New System.Drawing.Point(109, 245)
        Me.txtFormat8.MaxLength = 100
        Me.txtFormat8.Name = "txtFormat8"
        Me.txtFormat8.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat8.TabIndex = 8
        '
        'txtFormat7
        '
        Me.txtFormat7.Location = New System.Drawing.Point(109, 223)
        Me.txtFormat7.MaxLength = 100
        Me.txtFormat7.Name = "txtFormat7"
        Me.txtFormat7.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat7.TabIndex = 7
        '
        'txtFormat6
        '
        Me.txtFormat6.Location = New System.Drawing.Point(109, 201)
        Me.txtFormat6.MaxLength = 100
        Me.txtFormat6.Name = "txtFormat6"
        Me.txtFormat6.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat6.TabIndex = 6
        '
        'txtFormat5
        '
        Me.txtFormat5.Location = New System.Drawing.Point(109, 179)
        Me.txtFormat5.MaxLength = 100
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat5.TabIndex = 5
        '
        'txtFormat4
        '
        Me.txtFormat4.Location = New System.Drawing.Point(109, 157)
        Me.txtFormat4.MaxLength = 100
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat4.TabIndex = 4
        '
        'txtFormat3
        '
        Me.txtFormat3.Location = New System.Drawing.Point(109, 135)
        Me.txtFormat3.MaxLength = 100
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat3.TabIndex = 3
        '
        'txtFormat2
        '
        Me.txtFormat2.Location = New System.Drawing.Point(109, 70)
        Me.txtFormat2.MaxLength = 100
        Me.txtFormat2.Multiline = True
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(411, 63)
        Me.txtFormat2.TabIndex = 2
        '
        'txtFormat1
        '
        Me.txtFormat1.Location = New System.Drawing.Point(109, 48)
        Me.txtFormat1.MaxLength = 100
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat1.TabIndex = 1
        '
        'ddlSMSFormat
        '
        Me.ddlSMSFormat.ForeColor = System.Drawing.Color.Black
        Me.ddlSMSFormat.FormattingEnabled = True
        Me.ddlSMSFormat.Location = New System.Drawing.Point(108, 22)
        Me.ddlSMSFormat.MaxLength = 100
        Me.ddlSMSFormat.Name = "ddlSMSFormat"
        Me.ddlSMSFormat.Size = New System.Drawing.Size(301, 23)
        Me.ddlSMSFormat.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(12, 25)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 16)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "SMS Format "
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.GhostWhite
        Me.btnNext.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(459, 17)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 25)
        Me.btnNext.TabIndex = 5
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrev.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Location = New System.Drawing.Point(429, 17)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 25)
        Me.btnPrev.TabIndex = 4
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'lblSendTo
        '
        Me.lblSendTo.AutoSize = True
        Me.lblSendTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendTo.ForeColor = System.Drawing.Color.Black
        Me.lblSendTo.Location = New System.Drawing.Point(474, 349)
        Me.lblSendTo.Name = "lblSendTo"
        Me.lblSendTo.Size = New System.Drawing.Size(16, 16)
        Me.lblSendTo.TabIndex = 382
        Me.lblSendTo.Text = "0"
        '
        'lblSendTo1
        '
        Me.lblSendTo1.AutoSize = True
        Me.lblSendTo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendTo1.ForeColor = System.Drawing.Color.Black
        Me.lblSendTo1.Location = New System.Drawing.Point(390, 349)
        Me.lblSendTo1.Name = "lblSendTo1"
        Me.lblSendTo1.Size = New System.Drawing.Size(60, 16)
        Me.lblSendTo1.TabIndex = 381
        Me.lblSendTo1.Text = "Send To"
        '
        'brnSendSMSCancel
        '
        Me.brnSendSMSCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.brnSendSMSCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brnSendSMSCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.brnSendSMSCancel.Image = CType(resources.GetObject("brnSendSMSCancel.Image"), System.Drawing.Image)
        Me.brnSendSMSCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.brnSendSMSCancel.Location = New System.Drawing.Point(422, 372)
        Me.brnSendSMSCancel.Name = "brnSendSMSCancel"
        Me.brnSendSMSCancel.Size = New System.Drawing.Size(80, 35)
        Me.brnSendSMSCancel.TabIndex = 9
        Me.brnSendSMSCancel.Text = "Cance&l"
        Me.brnSendSMSCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.brnSendSMSCancel.UseVisualStyleBackColor = False
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSend.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.Location = New System.Drawing.Point(341, 372)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 35)
        Me.btnSend.TabIndex = 8
        Me.btnSend.Text = "&Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'lblSendingTo
        '
        Me.lblSendingTo.AutoSize = True
        Me.lblSendingTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendingTo.ForeColor = System.Drawing.Color.Black
        Me.lblSendingTo.Location = New System.Drawing.Point(474, 326)
        Me.lblSendingTo.Name = "lblSendingTo"
        Me.lblSendingTo.Size = New System.Drawing.Size(16, 16)
        Me.lblSendingTo.TabIndex = 376
        Me.lblSendingTo.Text = "0"
        '
        'lblSendingTo1
        '
        Me.lblSendingTo1.AutoSize = True
        Me.lblSendingTo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSendingTo1.ForeColor = System.Drawing.Color.Black
        Me.lblSendingTo1.Location = New System.Drawing.Point(390, 326)
        Me.lblSendingTo1.Name = "lblSendingTo1"
        Me.lblSendingTo1.Size = New System.Drawing.Size(78, 16)
        Me.lblSendingTo1.TabIndex = 375
        Me.lblSendingTo1.Text = "Sending To"
        '
        'lnkSMSBal
        '
        Me.lnkSMSBal.AutoSize = True
        Me.lnkSMSBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSMSBal.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkSMSBal.Location = New System.Drawing.Point(8, 381)
        Me.lnkSMSBal.Name = "lnkSMSBal"
        Me.lnkSMSBal.Size = New System.Drawing.Size(146, 17)
        Me.lnkSMSBal.TabIndex = 7
        Me.lnkSMSBal.TabStop = True
        Me.lnkSMSBal.Text = "Show SMS Balance"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label27.Location = New System.Drawing.Point(11, 45)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 365
        Me.Label27.Text = "SMS Preview"
        '
        'ddlSendSMSFormat
        '
        Me.ddlSendSMSFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSendSMSFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlSendSMSFormat.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ddlSendSMSFormat.FormattingEnabled = True
        Me.ddlSendSMSFormat.Location = New System.Drawing.Point(107, 20)
        Me.ddlSendSMSFormat.MaxLength = 100
        Me.ddlSendSMSFormat.Name = "ddlSendSMSFormat"
        Me.ddlSendSMSFormat.Size = New System.Drawing.Size(250, 21)
        Me.ddlSendSMSFormat.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label26.Location = New System.Drawing.Point(11, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 16)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "SMS Format "
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(104, 328)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(184, 16)
        Me.Label29.TabIndex = 385
        Me.Label29.Text = "Approx.  Length of 1 Message"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(104, 351)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(207, 16)
        Me.Label28.TabIndex = 387
        Me.Label28.Text = "Approx. SMS Count of 1 Message"
        '
        'lblMsgLength
        '
        Me.lblMsgLength.AutoSize = True
        Me.lblMsgLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgLength.ForeColor = System.Drawing.Color.Black
        Me.lblMsgLength.Location = New System.Drawing.Point(309, 328)
        Me.lblMsgLength.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblMsgLength.Name = "lblMsgLength"
        Me.lblMsgLength.Size = New System.Drawing.Size(40, 16)
        Me.lblMsgLength.TabIndex = 386
        Me.lblMsgLength.Text = "0"
        '
        'lblSMSCount
        '
        Me.lblSMSCount.AutoSize = True
        Me.lblSMSCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSCount.ForeColor = System.Drawing.Color.Black
        Me.lblSMSCount.Location = New System.Drawing.Point(309, 351)
        Me.lblSMSCount.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblSMSCount.Name = "lblSMSCount"
        Me.lblSMSCount.Size = New System.Drawing.Size(40, 16)
        Me.lblSMSCount.TabIndex = 388
        Me.lblSMSCount.Text = "0"
        '
        'tbSendSMS
        '
        Me.tbSendSMS.Controls.Add(Me.TabPage1)
        Me.tbSendSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSendSMS.Location = New System.Drawing.Point(172, 80)
        Me.tbSendSMS.Name = "tbSendSMS"
        Me.tbSendSMS.SelectedIndex = 0
        Me.tbSendSMS.Size = New System.Drawing.Size(549, 439)
        Me.tbSendSMS.TabIndex = 0
        '
        'rptDueListSummary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(933, 517)
        Me.Controls.Add(Me.tbSendSMS)
        Me.Controls.Add(Me.dgvDueList)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "rptDueListSummary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = cnstFormCaption
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GbxSortBy.ResumeLayout(False)
        Me.GbxSortBy.PerformLayout()
        CType(Me.dgvDueList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.grpFormatSettings.ResumeLayout(False)
        Me.grpFormatSettings.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbFormatSettings.ResumeLayout(False)
        Me.gbFormatSettings.PerformLayout()
        Me.tbSendSMS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
