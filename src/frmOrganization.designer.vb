Partial Class frmOrganization
    Inherits System.Windows.Forms.Form
    Implements IObserver

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrganization))
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.ddlInformation3 = New System.Windows.Forms.ComboBox
        Me.lblInformation3 = New System.Windows.Forms.Label
        Me.ddlInformation1 = New System.Windows.Forms.ComboBox
        Me.ddlInformation2 = New System.Windows.Forms.ComboBox
        Me.lblInformation1 = New System.Windows.Forms.Label
        Me.lblInformation2 = New System.Windows.Forms.Label
        Me.lblInformation4 = New System.Windows.Forms.Label
        Me.ContactPrefered = New System.Windows.Forms.TextBox
        Me.dtpInfo7 = New System.Windows.Forms.DateTimePicker
        Me.dtpInfo9 = New System.Windows.Forms.DateTimePicker
        Me.dtpInfo8 = New System.Windows.Forms.DateTimePicker
        Me.lblInformation9 = New System.Windows.Forms.Label
        Me.lblInformation8 = New System.Windows.Forms.Label
        Me.lblInformation7 = New System.Windows.Forms.Label
        Me.lblInformation6 = New System.Windows.Forms.Label
        Me.txtInformation5 = New System.Windows.Forms.TextBox
        Me.lblInformation5 = New System.Windows.Forms.Label
        Me.txtInformation6 = New System.Windows.Forms.TextBox
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblResArea = New System.Windows.Forms.Label
        Me.lblResDistrict = New System.Windows.Forms.Label
        Me.ddlArea = New System.Windows.Forms.ComboBox
        Me.ddlDistrict = New System.Windows.Forms.ComboBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ddlSalutation = New System.Windows.Forms.ComboBox
        Me.lblContactType = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMembershipNo = New System.Windows.Forms.TextBox
        Me.txtPrefix = New System.Windows.Forms.TextBox
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkEmailPref = New System.Windows.Forms.CheckBox
        Me.lstViewEmail = New System.Windows.Forms.ListView
        Me.btnEmailUp = New System.Windows.Forms.Button
        Me.btnEmailDown = New System.Windows.Forms.Button
        Me.btnAddEmail = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEmailId = New System.Windows.Forms.TextBox
        Me.dtpDOJ = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.ddlMemberType = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ddlReason = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpDOR = New System.Windows.Forms.DateTimePicker
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtFemale = New System.Windows.Forms.TextBox
        Me.txtMale = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkContPrefer = New System.Windows.Forms.CheckBox
        Me.ddlDesignation = New System.Windows.Forms.ComboBox
        Me.btnContactUp = New System.Windows.Forms.Button
        Me.btnContactDown = New System.Windows.Forms.Button
        Me.lstviewContacts = New System.Windows.Forms.ListView
        Me.btnAddContacts = New System.Windows.Forms.Button
        Me.txtContEmail = New System.Windows.Forms.TextBox
        Me.txtContMob = New System.Windows.Forms.TextBox
        Me.txtContPhone = New System.Windows.Forms.TextBox
        Me.txtContAddress = New System.Windows.Forms.TextBox
        Me.txtContName = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.lblSalutaion = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.btnEdit)
        Me.GroupBox6.Controls.Add(Me.btnClose)
        Me.GroupBox6.Controls.Add(Me.btnRefresh)
        Me.GroupBox6.Controls.Add(Me.btnDelete)
        Me.GroupBox6.Controls.Add(Me.btnSave)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 544)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(969, 45)
        Me.GroupBox6.TabIndex = 26
        Me.GroupBox6.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(355, 11)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 30)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "&Edit"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(618, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 30)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(520, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(92, 30)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(431, 11)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(83, 30)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(274, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'ddlInformation3
        '
        Me.ddlInformation3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlInformation3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlInformation3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInformation3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInformation3.FormattingEnabled = True
        Me.ddlInformation3.Location = New System.Drawing.Point(455, 129)
        Me.ddlInformation3.MaxLength = 50
        Me.ddlInformation3.Name = "ddlInformation3"
        Me.ddlInformation3.Size = New System.Drawing.Size(192, 23)
        Me.ddlInformation3.TabIndex = 14
        '
        'lblInformation3
        '
        Me.lblInformation3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation3.Location = New System.Drawing.Point(336, 130)
        Me.lblInformation3.Name = "lblInformation3"
        Me.lblInformation3.Size = New System.Drawing.Size(111, 21)
        Me.lblInformation3.TabIndex = 527
        Me.lblInformation3.Text = "Information 3"
        '
        'ddlInformation1
        '
        Me.ddlInformation1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlInformation1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlInformation1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInformation1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInformation1.FormattingEnabled = True
        Me.ddlInformation1.Location = New System.Drawing.Point(455, 75)
        Me.ddlInformation1.MaxLength = 50
        Me.ddlInformation1.Name = "ddlInformation1"
        Me.ddlInformation1.Size = New System.Drawing.Size(192, 23)
        Me.ddlInformation1.TabIndex = 12
        '
        'ddlInformation2
        '
        Me.ddlInformation2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlInformation2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlInformation2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInformation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInformation2.FormattingEnabled = True
        Me.ddlInformation2.Location = New System.Drawing.Point(455, 102)
        Me.ddlInformation2.MaxLength = 50
        Me.ddlInformation2.Name = "ddlInformation2"
        Me.ddlInformation2.Size = New System.Drawing.Size(192, 23)
        Me.ddlInformation2.TabIndex = 13
        '
        'lblInformation1
        '
        Me.lblInformation1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation1.Location = New System.Drawing.Point(336, 78)
        Me.lblInformation1.Name = "lblInformation1"
        Me.lblInformation1.Size = New System.Drawing.Size(111, 16)
        Me.lblInformation1.TabIndex = 526
        Me.lblInformation1.Text = "Information 1"
        '
        'lblInformation2
        '
        Me.lblInformation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation2.Location = New System.Drawing.Point(336, 105)
        Me.lblInformation2.Name = "lblInformation2"
        Me.lblInformation2.Size = New System.Drawing.Size(111, 16)
        Me.lblInformation2.TabIndex = 525
        Me.lblInformation2.Text = "Information 2"
        '
        'lblInformation4
        '
        Me.lblInformation4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation4.Location = New System.Drawing.Point(336, 158)
        Me.lblInformation4.Name = "lblInformation4"
        Me.lblInformation4.Size = New System.Drawing.Size(90, 16)
        Me.lblInformation4.TabIndex = 540
        Me.lblInformation4.Text = "Information 4"
        '
        'ContactPrefered
        '
        Me.ContactPrefered.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ContactPrefered.Location = New System.Drawing.Point(455, 156)
        Me.ContactPrefered.MaxLength = 50
        Me.ContactPrefered.Name = "ContactPrefered"
        Me.ContactPrefered.Size = New System.Drawing.Size(192, 21)
        Me.ContactPrefered.TabIndex = 15
        '
        'dtpInfo7
        '
        Me.dtpInfo7.Checked = False
        Me.dtpInfo7.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInfo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInfo7.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInfo7.Location = New System.Drawing.Point(455, 234)
        Me.dtpInfo7.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpInfo7.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpInfo7.Name = "dtpInfo7"
        Me.dtpInfo7.ShowCheckBox = True
        Me.dtpInfo7.Size = New System.Drawing.Size(129, 23)
        Me.dtpInfo7.TabIndex = 18
        '
        'dtpInfo9
        '
        Me.dtpInfo9.Checked = False
        Me.dtpInfo9.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInfo9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInfo9.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInfo9.Location = New System.Drawing.Point(455, 288)
        Me.dtpInfo9.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpInfo9.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpInfo9.Name = "dtpInfo9"
        Me.dtpInfo9.ShowCheckBox = True
        Me.dtpInfo9.Size = New System.Drawing.Size(129, 23)
        Me.dtpInfo9.TabIndex = 20
        '
        'dtpInfo8
        '
        Me.dtpInfo8.Checked = False
        Me.dtpInfo8.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInfo8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInfo8.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInfo8.Location = New System.Drawing.Point(455, 261)
        Me.dtpInfo8.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpInfo8.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpInfo8.Name = "dtpInfo8"
        Me.dtpInfo8.ShowCheckBox = True
        Me.dtpInfo8.Size = New System.Drawing.Size(129, 23)
        Me.dtpInfo8.TabIndex = 19
        '
        'lblInformation9
        '
        Me.lblInformation9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation9.Location = New System.Drawing.Point(336, 291)
        Me.lblInformation9.Name = "lblInformation9"
        Me.lblInformation9.Size = New System.Drawing.Size(89, 16)
        Me.lblInformation9.TabIndex = 543
        Me.lblInformation9.Text = "Information 9"
        '
        'lblInformation8
        '
        Me.lblInformation8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation8.Location = New System.Drawing.Point(336, 264)
        Me.lblInformation8.Name = "lblInformation8"
        Me.lblInformation8.Size = New System.Drawing.Size(95, 16)
        Me.lblInformation8.TabIndex = 542
        Me.lblInformation8.Text = "Information 8"
        '
        'lblInformation7
        '
        Me.lblInformation7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation7.Location = New System.Drawing.Point(336, 237)
        Me.lblInformation7.Name = "lblInformation7"
        Me.lblInformation7.Size = New System.Drawing.Size(85, 16)
        Me.lblInformation7.TabIndex = 541
        Me.lblInformation7.Text = "Information 7"
        '
        'lblInformation6
        '
        Me.lblInformation6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation6.Location = New System.Drawing.Point(336, 209)
        Me.lblInformation6.Name = "lblInformation6"
        Me.lblInformation6.Size = New System.Drawing.Size(89, 16)
        Me.lblInformation6.TabIndex = 550
        Me.lblInformation6.Text = "Information 6"
        '
        'txtInformation5
        '
        Me.txtInformation5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInformation5.Location = New System.Drawing.Point(455, 181)
        Me.txtInformation5.MaxLength = 50
        Me.txtInformation5.Name = "txtInformation5"
        Me.txtInformation5.Size = New System.Drawing.Size(192, 21)
        Me.txtInformation5.TabIndex = 16
        '
        'lblInformation5
        '
        Me.lblInformation5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation5.Location = New System.Drawing.Point(336, 183)
        Me.lblInformation5.Name = "lblInformation5"
        Me.lblInformation5.Size = New System.Drawing.Size(93, 16)
        Me.lblInformation5.TabIndex = 549
        Me.lblInformation5.Text = "Information 5 "
        '
        'txtInformation6
        '
        Me.txtInformation6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInformation6.Location = New System.Drawing.Point(455, 207)
        Me.txtInformation6.MaxLength = 50
        Me.txtInformation6.Name = "txtInformation6"
        Me.txtInformation6.Size = New System.Drawing.Size(192, 21)
        Me.txtInformation6.TabIndex = 17
        '
        'txtPhoneNo
        '
        Me.txtPhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(108, 179)
        Me.txtPhoneNo.MaxLength = 30
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(210, 21)
        Me.txtPhoneNo.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 181)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 16)
        Me.Label7.TabIndex = 573
        Me.Label7.Text = "Phone"
        '
        'lblResArea
        '
        Me.lblResArea.AutoSize = True
        Me.lblResArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResArea.ForeColor = System.Drawing.Color.Black
        Me.lblResArea.Location = New System.Drawing.Point(6, 124)
        Me.lblResArea.Name = "lblResArea"
        Me.lblResArea.Size = New System.Drawing.Size(37, 16)
        Me.lblResArea.TabIndex = 572
        Me.lblResArea.Text = "Area"
        '
        'lblResDistrict
        '
        Me.lblResDistrict.AutoSize = True
        Me.lblResDistrict.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResDistrict.ForeColor = System.Drawing.Color.Black
        Me.lblResDistrict.Location = New System.Drawing.Point(6, 153)
        Me.lblResDistrict.Name = "lblResDistrict"
        Me.lblResDistrict.Size = New System.Drawing.Size(48, 16)
        Me.lblResDistrict.TabIndex = 571
        Me.lblResDistrict.Text = "District"
        '
        'ddlArea
        '
        Me.ddlArea.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlArea.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlArea.FormattingEnabled = True
        Me.ddlArea.Location = New System.Drawing.Point(108, 121)
        Me.ddlArea.MaxLength = 50
        Me.ddlArea.Name = "ddlArea"
        Me.ddlArea.Size = New System.Drawing.Size(210, 23)
        Me.ddlArea.TabIndex = 6
        '
        'ddlDistrict
        '
        Me.ddlDistrict.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlDistrict.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlDistrict.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlDistrict.FormattingEnabled = True
        Me.ddlDistrict.Location = New System.Drawing.Point(108, 150)
        Me.ddlDistrict.MaxLength = 50
        Me.ddlDistrict.Name = "ddlDistrict"
        Me.ddlDistrict.Size = New System.Drawing.Size(210, 23)
        Me.ddlDistrict.TabIndex = 7
        '
        'txtAddress
        '
        Me.txtAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddress.ForeColor = System.Drawing.Color.Black
        Me.txtAddress.Location = New System.Drawing.Point(108, 75)
        Me.txtAddress.MaxLength = 250
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAddress.Size = New System.Drawing.Size(210, 40)
        Me.txtAddress.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(6, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 565
        Me.Label5.Text = "Address"
        '
        'txtName
        '
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(421, 25)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(549, 21)
        Me.txtName.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(331, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 16)
        Me.Label3.TabIndex = 562
        Me.Label3.Text = "*"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(430, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 16)
        Me.Label2.TabIndex = 561
        Me.Label2.Text = "Name"
        '
        'ddlSalutation
        '
        Me.ddlSalutation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlSalutation.FormattingEnabled = True
        Me.ddlSalutation.Location = New System.Drawing.Point(338, 24)
        Me.ddlSalutation.MaxLength = 5
        Me.ddlSalutation.Name = "ddlSalutation"
        Me.ddlSalutation.Size = New System.Drawing.Size(71, 23)
        Me.ddlSalutation.TabIndex = 3
        '
        'lblContactType
        '
        Me.lblContactType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactType.ForeColor = System.Drawing.Color.Black
        Me.lblContactType.Location = New System.Drawing.Point(6, 18)
        Me.lblContactType.Name = "lblContactType"
        Me.lblContactType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContactType.Size = New System.Drawing.Size(85, 34)
        Me.lblContactType.TabIndex = 557
        Me.lblContactType.Text = "Membership No."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(110, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 16)
        Me.Label1.TabIndex = 608
        Me.Label1.Text = "Prefix"
        '
        'txtMembershipNo
        '
        Me.txtMembershipNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMembershipNo.Location = New System.Drawing.Point(169, 25)
        Me.txtMembershipNo.MaxLength = 5
        Me.txtMembershipNo.Name = "txtMembershipNo"
        Me.txtMembershipNo.Size = New System.Drawing.Size(75, 21)
        Me.txtMembershipNo.TabIndex = 1
        '
        'txtPrefix
        '
        Me.txtPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrefix.Location = New System.Drawing.Point(109, 25)
        Me.txtPrefix.MaxLength = 5
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(54, 21)
        Me.txtPrefix.TabIndex = 0
        '
        'txtSuffix
        '
        Me.txtSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuffix.Location = New System.Drawing.Point(250, 25)
        Me.txtSuffix.MaxLength = 5
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(62, 21)
        Me.txtSuffix.TabIndex = 2
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(249, 7)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 16)
        Me.Label21.TabIndex = 611
        Me.Label21.Text = "Suffix"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(169, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(67, 16)
        Me.Label22.TabIndex = 612
        Me.Label22.Text = "Serial No."
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(327, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(2, 254)
        Me.GroupBox1.TabIndex = 613
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(656, 65)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(2, 254)
        Me.GroupBox2.TabIndex = 616
        Me.GroupBox2.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(667, 254)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 16)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.ForeColor = System.Drawing.Color.Black
        Me.txtRemarks.Location = New System.Drawing.Point(667, 272)
        Me.txtRemarks.MaxLength = 250
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRemarks.Size = New System.Drawing.Size(303, 39)
        Me.txtRemarks.TabIndex = 24
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkEmailPref)
        Me.GroupBox5.Controls.Add(Me.lstViewEmail)
        Me.GroupBox5.Controls.Add(Me.btnEmailUp)
        Me.GroupBox5.Controls.Add(Me.btnEmailDown)
        Me.GroupBox5.Controls.Add(Me.btnAddEmail)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.txtEmailId)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(667, 69)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(303, 110)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        '
        'chkEmailPref
        '
        Me.chkEmailPref.AutoSize = True
        Me.chkEmailPref.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailPref.ForeColor = System.Drawing.Color.Black
        Me.chkEmailPref.Location = New System.Drawing.Point(181, 8)
        Me.chkEmailPref.Name = "chkEmailPref"
        Me.chkEmailPref.Size = New System.Drawing.Size(73, 19)
        Me.chkEmailPref.TabIndex = 0
        Me.chkEmailPref.Text = "Prefered"
        Me.chkEmailPref.UseVisualStyleBackColor = True
        '
        'lstViewEmail
        '
        Me.lstViewEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstViewEmail.Location = New System.Drawing.Point(9, 53)
        Me.lstViewEmail.Name = "lstViewEmail"
        Me.lstViewEmail.Size = New System.Drawing.Size(255, 49)
        Me.lstViewEmail.TabIndex = 2
        Me.lstViewEmail.TabStop = False
        Me.lstViewEmail.UseCompatibleStateImageBehavior = False
        '
        'btnEmailUp
        '
        Me.btnEmailUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEmailUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEmailUp.Image = CType(resources.GetObject("btnEmailUp.Image"), System.Drawing.Image)
        Me.btnEmailUp.Location = New System.Drawing.Point(274, 53)
        Me.btnEmailUp.Name = "btnEmailUp"
        Me.btnEmailUp.Size = New System.Drawing.Size(20, 24)
        Me.btnEmailUp.TabIndex = 3
        Me.btnEmailUp.TabStop = False
        Me.btnEmailUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEmailUp.UseVisualStyleBackColor = False
        '
        'btnEmailDown
        '
        Me.btnEmailDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEmailDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEmailDown.Image = CType(resources.GetObject("btnEmailDown.Image"), System.Drawing.Image)
        Me.btnEmailDown.Location = New System.Drawing.Point(274, 80)
        Me.btnEmailDown.Name = "btnEmailDown"
        Me.btnEmailDown.Size = New System.Drawing.Size(20, 22)
        Me.btnEmailDown.TabIndex = 4
        Me.btnEmailDown.TabStop = False
        Me.btnEmailDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEmailDown.UseVisualStyleBackColor = False
        '
        'btnAddEmail
        '
        Me.btnAddEmail.BackColor = System.Drawing.Color.Transparent
        Me.btnAddEmail.BackgroundImage = CType(resources.GetObject("btnAddEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnAddEmail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddEmail.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnAddEmail.FlatAppearance.BorderSize = 0
        Me.btnAddEmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnAddEmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnAddEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddEmail.ForeColor = System.Drawing.Color.White
        Me.btnAddEmail.Location = New System.Drawing.Point(274, 27)
        Me.btnAddEmail.Name = "btnAddEmail"
        Me.btnAddEmail.Size = New System.Drawing.Size(20, 20)
        Me.btnAddEmail.TabIndex = 2
        Me.btnAddEmail.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(9, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Email-ID"
        '
        'txtEmailId
        '
        Me.txtEmailId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailId.Location = New System.Drawing.Point(9, 27)
        Me.txtEmailId.MaxLength = 50
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(255, 21)
        Me.txtEmailId.TabIndex = 1
        '
        'dtpDOJ
        '
        Me.dtpDOJ.Checked = False
        Me.dtpDOJ.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDOJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDOJ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDOJ.Location = New System.Drawing.Point(108, 206)
        Me.dtpDOJ.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDOJ.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDOJ.Name = "dtpDOJ"
        Me.dtpDOJ.ShowCheckBox = True
        Me.dtpDOJ.Size = New System.Drawing.Size(129, 23)
        Me.dtpDOJ.TabIndex = 9
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(6, 209)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 16)
        Me.Label19.TabIndex = 639
        Me.Label19.Text = "Date of Joining"
        '
        'ddlMemberType
        '
        Me.ddlMemberType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlMemberType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlMemberType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlMemberType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlMemberType.FormattingEnabled = True
        Me.ddlMemberType.Location = New System.Drawing.Point(108, 235)
        Me.ddlMemberType.MaxLength = 50
        Me.ddlMemberType.Name = "ddlMemberType"
        Me.ddlMemberType.Size = New System.Drawing.Size(210, 23)
        Me.ddlMemberType.TabIndex = 10
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(6, 238)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 16)
        Me.Label16.TabIndex = 638
        Me.Label16.Text = "Member Type"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(667, 222)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(121, 16)
        Me.Label17.TabIndex = 643
        Me.Label17.Text = "Releaving Reason"
        '
        'ddlReason
        '
        Me.ddlReason.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlReason.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlReason.FormattingEnabled = True
        Me.ddlReason.Location = New System.Drawing.Point(790, 219)
        Me.ddlReason.MaxLength = 50
        Me.ddlReason.Name = "ddlReason"
        Me.ddlReason.Size = New System.Drawing.Size(180, 23)
        Me.ddlReason.TabIndex = 23
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(667, 193)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 642
        Me.Label10.Text = "Date of Releaving"
        '
        'dtpDOR
        '
        Me.dtpDOR.Checked = False
        Me.dtpDOR.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDOR.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDOR.Location = New System.Drawing.Point(790, 190)
        Me.dtpDOR.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDOR.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDOR.Name = "dtpDOR"
        Me.dtpDOR.ShowCheckBox = True
        Me.dtpDOR.Size = New System.Drawing.Size(129, 23)
        Me.dtpDOR.TabIndex = 22
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtFemale)
        Me.GroupBox3.Controls.Add(Me.txtMale)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(3, 263)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(315, 48)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Strength"
        '
        'txtFemale
        '
        Me.txtFemale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFemale.Location = New System.Drawing.Point(247, 20)
        Me.txtFemale.MaxLength = 3
        Me.txtFemale.Name = "txtFemale"
        Me.txtFemale.Size = New System.Drawing.Size(54, 21)
        Me.txtFemale.TabIndex = 1
        Me.txtFemale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMale
        '
        Me.txtMale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMale.Location = New System.Drawing.Point(106, 20)
        Me.txtMale.MaxLength = 3
        Me.txtMale.Name = "txtMale"
        Me.txtMale.Size = New System.Drawing.Size(54, 21)
        Me.txtMale.TabIndex = 0
        Me.txtMale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(189, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 16)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Female"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(62, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Male"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkContPrefer)
        Me.GroupBox4.Controls.Add(Me.ddlDesignation)
        Me.GroupBox4.Controls.Add(Me.btnContactUp)
        Me.GroupBox4.Controls.Add(Me.btnContactDown)
        Me.GroupBox4.Controls.Add(Me.lstviewContacts)
        Me.GroupBox4.Controls.Add(Me.btnAddContacts)
        Me.GroupBox4.Controls.Add(Me.txtContEmail)
        Me.GroupBox4.Controls.Add(Me.txtContMob)
        Me.GroupBox4.Controls.Add(Me.txtContPhone)
        Me.GroupBox4.Controls.Add(Me.txtContAddress)
        Me.GroupBox4.Controls.Add(Me.txtContName)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(3, 325)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(968, 223)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Important Contacts"
        '
        'chkContPrefer
        '
        Me.chkContPrefer.AutoSize = True
        Me.chkContPrefer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkContPrefer.ForeColor = System.Drawing.Color.Black
        Me.chkContPrefer.Location = New System.Drawing.Point(101, 201)
        Me.chkContPrefer.Name = "chkContPrefer"
        Me.chkContPrefer.Size = New System.Drawing.Size(73, 19)
        Me.chkContPrefer.TabIndex = 6
        Me.chkContPrefer.Text = "Prefered"
        Me.chkContPrefer.UseVisualStyleBackColor = True
        '
        'ddlDesignation
        '
        Me.ddlDesignation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlDesignation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlDesignation.FormattingEnabled = True
        Me.ddlDesignation.Location = New System.Drawing.Point(101, 24)
        Me.ddlDesignation.Name = "ddlDesignation"
        Me.ddlDesignation.Size = New System.Drawing.Size(221, 23)
        Me.ddlDesignation.TabIndex = 0
        '
        'btnContactUp
        '
        Me.btnContactUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnContactUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContactUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnContactUp.Image = CType(resources.GetObject("btnContactUp.Image"), System.Drawing.Image)
        Me.btnContactUp.Location = New System.Drawing.Point(934, 69)
        Me.btnContactUp.Name = "btnContactUp"
        Me.btnContactUp.Size = New System.Drawing.Size(25, 35)
        Me.btnContactUp.TabIndex = 8
        Me.btnContactUp.TabStop = False
        Me.btnContactUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnContactUp.UseVisualStyleBackColor = False
        '
        'btnContactDown
        '
        Me.btnContactDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnContactDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnContactDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnContactDown.Image = CType(resources.GetObject("btnContactDown.Image"), System.Drawing.Image)
        Me.btnContactDown.Location = New System.Drawing.Point(934, 117)
        Me.btnContactDown.Name = "btnContactDown"
        Me.btnContactDown.Size = New System.Drawing.Size(25, 35)
        Me.btnContactDown.TabIndex = 15
        Me.btnContactDown.TabStop = False
        Me.btnContactDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnContactDown.UseVisualStyleBackColor = False
        '
        'lstviewContacts
        '
        Me.lstviewContacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstviewContacts.Location = New System.Drawing.Point(365, 24)
        Me.lstviewContacts.Name = "lstviewContacts"
        Me.lstviewContacts.Size = New System.Drawing.Size(560, 189)
        Me.lstviewContacts.TabIndex = 10
        Me.lstviewContacts.TabStop = False
        Me.lstviewContacts.UseCompatibleStateImageBehavior = False
        '
        'btnAddContacts
        '
        Me.btnAddContacts.BackColor = System.Drawing.Color.Transparent
        Me.btnAddContacts.BackgroundImage = CType(resources.GetObject("btnAddContacts.BackgroundImage"), System.Drawing.Image)
        Me.btnAddContacts.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddContacts.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnAddContacts.FlatAppearance.BorderSize = 0
        Me.btnAddContacts.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnAddContacts.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnAddContacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddContacts.ForeColor = System.Drawing.Color.White
        Me.btnAddContacts.Location = New System.Drawing.Point(329, 100)
        Me.btnAddContacts.Name = "btnAddContacts"
        Me.btnAddContacts.Size = New System.Drawing.Size(30, 30)
        Me.btnAddContacts.TabIndex = 7
        Me.btnAddContacts.UseVisualStyleBackColor = False
        '
        'txtContEmail
        '
        Me.txtContEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContEmail.Location = New System.Drawing.Point(101, 175)
        Me.txtContEmail.MaxLength = 100
        Me.txtContEmail.Name = "txtContEmail"
        Me.txtContEmail.Size = New System.Drawing.Size(221, 21)
        Me.txtContEmail.TabIndex = 5
        '
        'txtContMob
        '
        Me.txtContMob.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContMob.Location = New System.Drawing.Point(101, 149)
        Me.txtContMob.MaxLength = 50
        Me.txtContMob.Name = "txtContMob"
        Me.txtContMob.Size = New System.Drawing.Size(221, 21)
        Me.txtContMob.TabIndex = 4
        '
        'txtContPhone
        '
        Me.txtContPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContPhone.Location = New System.Drawing.Point(101, 123)
        Me.txtContPhone.MaxLength = 50
        Me.txtContPhone.Name = "txtContPhone"
        Me.txtContPhone.Size = New System.Drawing.Size(221, 21)
        Me.txtContPhone.TabIndex = 3
        '
        'txtContAddress
        '
        Me.txtContAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContAddress.Location = New System.Drawing.Point(101, 78)
        Me.txtContAddress.MaxLength = 250
        Me.txtContAddress.Multiline = True
        Me.txtContAddress.Name = "txtContAddress"
        Me.txtContAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtContAddress.Size = New System.Drawing.Size(221, 40)
        Me.txtContAddress.TabIndex = 2
        '
        'txtContName
        '
        Me.txtContName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContName.Location = New System.Drawing.Point(101, 52)
        Me.txtContName.MaxLength = 50
        Me.txtContName.Name = "txtContName"
        Me.txtContName.Size = New System.Drawing.Size(221, 21)
        Me.txtContName.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(10, 178)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(55, 15)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "Email-ID"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(10, 152)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 15)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "Mobile"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(10, 126)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 15)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Phone"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(10, 78)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(51, 15)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Address"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(10, 55)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 15)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "Name"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(10, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 15)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Designation"
        '
        'GroupBox7
        '
        Me.GroupBox7.Location = New System.Drawing.Point(1, 61)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(972, 2)
        Me.GroupBox7.TabIndex = 644
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "GroupBox7"
        '
        'lblSalutaion
        '
        Me.lblSalutaion.AutoSize = True
        Me.lblSalutaion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalutaion.ForeColor = System.Drawing.Color.Black
        Me.lblSalutaion.Location = New System.Drawing.Point(343, 7)
        Me.lblSalutaion.Name = "lblSalutaion"
        Me.lblSalutaion.Size = New System.Drawing.Size(67, 16)
        Me.lblSalutaion.TabIndex = 645
        Me.lblSalutaion.Text = "Salutation"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(418, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 16)
        Me.Label4.TabIndex = 646
        Me.Label4.Text = "*"
        '
        'frmOrganization
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(974, 589)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblSalutaion)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ddlReason)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpDOR)
        Me.Controls.Add(Me.dtpDOJ)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.ddlMemberType)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPhoneNo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblResArea)
        Me.Controls.Add(Me.lblResDistrict)
        Me.Controls.Add(Me.ddlArea)
        Me.Controls.Add(Me.ddlDistrict)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ddlSalutation)
        Me.Controls.Add(Me.txtMembershipNo)
        Me.Controls.Add(Me.lblContactType)
        Me.Controls.Add(Me.lblInformation6)
        Me.Controls.Add(Me.txtInformation5)
        Me.Controls.Add(Me.lblInformation5)
        Me.Controls.Add(Me.txtInformation6)
        Me.Controls.Add(Me.dtpInfo7)
        Me.Controls.Add(Me.dtpInfo9)
        Me.Controls.Add(Me.dtpInfo8)
        Me.Controls.Add(Me.lblInformation9)
        Me.Controls.Add(Me.lblInformation8)
        Me.Controls.Add(Me.lblInformation7)
        Me.Controls.Add(Me.lblInformation4)
        Me.Controls.Add(Me.ContactPrefered)
        Me.Controls.Add(Me.ddlInformation3)
        Me.Controls.Add(Me.lblInformation3)
        Me.Controls.Add(Me.ddlInformation1)
        Me.Controls.Add(Me.ddlInformation2)
        Me.Controls.Add(Me.lblInformation1)
        Me.Controls.Add(Me.lblInformation2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmOrganization"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Organization Registration"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
