Partial Class frmMemberRegistration
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemberRegistration))
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.pbContactImg = New System.Windows.Forms.PictureBox
        Me.lnkAddPhoto = New System.Windows.Forms.LinkLabel
        Me.lnkRemovePhoto = New System.Windows.Forms.LinkLabel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkMobPref = New System.Windows.Forms.CheckBox
        Me.btnMobUp = New System.Windows.Forms.Button
        Me.btnMobDown = New System.Windows.Forms.Button
        Me.lstviewMobNos = New System.Windows.Forms.ListView
        Me.btnaddMob = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.txtMobNo = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkEmailPref = New System.Windows.Forms.CheckBox
        Me.lstViewEmail = New System.Windows.Forms.ListView
        Me.btnEmailUp = New System.Windows.Forms.Button
        Me.btnEmailDown = New System.Windows.Forms.Button
        Me.btnAddEmail = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEmailId = New System.Windows.Forms.TextBox
        Me.ddlInformation3 = New System.Windows.Forms.ComboBox
        Me.lblInformation3 = New System.Windows.Forms.Label
        Me.ddlInformation1 = New System.Windows.Forms.ComboBox
        Me.ddlInformation2 = New System.Windows.Forms.ComboBox
        Me.lblInformation1 = New System.Windows.Forms.Label
        Me.lblInformation2 = New System.Windows.Forms.Label
        Me.ddlResponsibility = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.dtpDOJ = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.ddlMemberType = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblInformation4 = New System.Windows.Forms.Label
        Me.txtInformation4 = New System.Windows.Forms.TextBox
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
        Me.txtOfficePhoneNo = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ddlDesignation = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPanCardNo = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtAdharCardNo = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.ddlBloodGroup = New System.Windows.Forms.ComboBox
        Me.lblBloodGroup = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ddlCaste = New System.Windows.Forms.ComboBox
        Me.ddlReligion = New System.Windows.Forms.ComboBox
        Me.lblCaste = New System.Windows.Forms.Label
        Me.lblReligion = New System.Windows.Forms.Label
        Me.ddlMartialStatus = New System.Windows.Forms.ComboBox
        Me.lblMartialStatus = New System.Windows.Forms.Label
        Me.lblGender = New System.Windows.Forms.Label
        Me.ddlGender = New System.Windows.Forms.ComboBox
        Me.dtpDOB = New System.Windows.Forms.DateTimePicker
        Me.lblDOB = New System.Windows.Forms.Label
        Me.txtPhoneNo = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblResArea = New System.Windows.Forms.Label
        Me.lblResDistrict = New System.Windows.Forms.Label
        Me.ddlArea = New System.Windows.Forms.ComboBox
        Me.ddlDistrict = New System.Windows.Forms.ComboBox
        Me.txtPermanentAddress = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblSalutaion = New System.Windows.Forms.Label
        Me.lblContactType = New System.Windows.Forms.Label
        Me.ddlQualification = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtOfficeAddress = New System.Windows.Forms.TextBox
        Me.txtAge = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMembershipNo = New System.Windows.Forms.TextBox
        Me.txtPrefix = New System.Windows.Forms.TextBox
        Me.txtSuffix = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.ddlOccupation = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblTerminated = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ddlReason = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtpDOR = New System.Windows.Forms.DateTimePicker
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ddlRelationship = New System.Windows.Forms.ComboBox
        Me.dtpNomineeDOB = New System.Windows.Forms.DateTimePicker
        Me.txtNomineeAddress = New System.Windows.Forms.TextBox
        Me.txtNomineePhone = New System.Windows.Forms.TextBox
        Me.txtNomineeName = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPresentAddress = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtSpouse = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtFather = New System.Windows.Forms.TextBox
        Me.ddlSalutation = New System.Windows.Forms.ComboBox
        Me.GroupBox6.SuspendLayout()
        CType(Me.pbContactImg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        'GroupBox6
        Me.GroupBox6.Controls.Add(Me.btnEdit)
        Me.GroupBox6.Controls.Add(Me.btnClose)
        Me.GroupBox6.Controls.Add(Me.btnRefresh)
        Me.GroupBox6.Controls.Add(Me.btnDelete)
        Me.GroupBox6.Controls.Add(Me.btnSave)
        Me.GroupBox6.Location = New System.Drawing.Point(-1, 543)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(976, 45)
        Me.GroupBox6.TabIndex = 47
        Me.GroupBox6.TabStop = False
        'btnEdit
        Me.btnEdit.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(359, 11)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 30)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "&Edit"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = False
        'btnClose
        Me.btnClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(622, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 30)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        'btnRefresh
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(524, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(92, 30)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = False
        'btnDelete
        Me.btnDelete.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(435, 11)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(83, 30)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = False
        'btnSave
        Me.btnSave.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(278, 11)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        'pbContactImg
        Me.pbContactImg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbContactImg.Location = New System.Drawing.Point(688, 5)
        Me.pbContactImg.Name = "pbContactImg"
        Me.pbContactImg.Size = New System.Drawing.Size(115, 123)
        Me.pbContactImg.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbContactImg.TabIndex = 398
        Me.pbContactImg.TabStop = False
        'lnkAddPhoto
        Me.lnkAddPhoto.AutoSize = True
        Me.lnkAddPhoto.LinkColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lnkAddPhoto.Location = New System.Drawing.Point(829, 48)
        Me.lnkAddPhoto.Name = "lnkAddPhoto"
        Me.lnkAddPhoto.Size = New System.Drawing.Size(71, 16)
        Me.lnkAddPhoto.TabIndex = 40
        Me.lnkAddPhoto.TabStop = True
        Me.lnkAddPhoto.Text = "Add Photo"
        'lnkRemovePhoto
        Me.lnkRemovePhoto.AutoSize = True
        Me.lnkRemovePhoto.LinkColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lnkRemovePhoto.Location = New System.Drawing.Point(829, 75)
        Me.lnkRemovePhoto.Name = "lnkRemovePhoto"
        Me.lnkRemovePhoto.Size = New System.Drawing.Size(98, 16)
        Me.lnkRemovePhoto.TabIndex = 41
        Me.lnkRemovePhoto.TabStop = True
        Me.lnkRemovePhoto.Text = "Remove Photo"
        Me.lnkRemovePhoto.Visible = False
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.chkMobPref)
        Me.GroupBox4.Controls.Add(Me.btnMobUp)
        Me.GroupBox4.Controls.Add(Me.btnMobDown)
        Me.GroupBox4.Controls.Add(Me.lstviewMobNos)
        Me.GroupBox4.Controls.Add(Me.btnaddMob)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.txtCountryCode)
        Me.GroupBox4.Controls.Add(Me.txtMobNo)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(682, 129)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(290, 100)
        Me.GroupBox4.TabIndex = 42
        Me.GroupBox4.TabStop = False
        'chkMobPref
        Me.chkMobPref.AutoSize = True
        Me.chkMobPref.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMobPref.ForeColor = System.Drawing.Color.Black
        Me.chkMobPref.Location = New System.Drawing.Point(170, 7)
        Me.chkMobPref.Name = "chkMobPref"
        Me.chkMobPref.Size = New System.Drawing.Size(73, 19)
        Me.chkMobPref.TabIndex = 0
        Me.chkMobPref.Text = "Prefered"
        Me.chkMobPref.UseVisualStyleBackColor = True
        'btnMobUp
        Me.btnMobUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnMobUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMobUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnMobUp.Image = CType(resources.GetObject("btnMobUp.Image"), System.Drawing.Image)
        Me.btnMobUp.Location = New System.Drawing.Point(264, 48)
        Me.btnMobUp.Name = "btnMobUp"
        Me.btnMobUp.Size = New System.Drawing.Size(20, 24)
        Me.btnMobUp.TabIndex = 4
        Me.btnMobUp.TabStop = False
        Me.btnMobUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMobUp.UseVisualStyleBackColor = False
        'btnMobDown
        Me.btnMobDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnMobDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMobDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnMobDown.Image = CType(resources.GetObject("btnMobDown.Image"), System.Drawing.Image)
        Me.btnMobDown.Location = New System.Drawing.Point(264, 74)
        Me.btnMobDown.Name = "btnMobDown"
        Me.btnMobDown.Size = New System.Drawing.Size(20, 24)
        Me.btnMobDown.TabIndex = 5
        Me.btnMobDown.TabStop = False
        Me.btnMobDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMobDown.UseVisualStyleBackColor = False
        'lstviewMobNos
        Me.lstviewMobNos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstviewMobNos.Location = New System.Drawing.Point(6, 50)
        Me.lstviewMobNos.MultiSelect = False
        Me.lstviewMobNos.Name = "lstviewMobNos"
        Me.lstviewMobNos.Size = New System.Drawing.Size(255, 42)
        Me.lstviewMobNos.TabIndex = 3
        Me.lstviewMobNos.TabStop = False
        Me.lstviewMobNos.UseCompatibleStateImageBehavior = False
        'btnaddMob
        Me.btnaddMob.BackColor = System.Drawing.Color.Transparent
        Me.btnaddMob.BackgroundImage = CType(resources.GetObject("btnaddMob.BackgroundImage"), System.Drawing.Image)
        Me.btnaddMob.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnaddMob.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnaddMob.FlatAppearance.BorderSize = 0
        Me.btnaddMob.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnaddMob.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnaddMob.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnaddMob.ForeColor = System.Drawing.Color.White
        Me.btnaddMob.Location = New System.Drawing.Point(264, 26)
        Me.btnaddMob.Name = "btnaddMob"
        Me.btnaddMob.Size = New System.Drawing.Size(20, 19)
        Me.btnaddMob.TabIndex = 3
        Me.btnaddMob.UseVisualStyleBackColor = False
        'Label25
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(10, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 13)
        Me.Label25.TabIndex = 128
        Me.Label25.Text = "Code"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(59, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(67, 15)
        Me.Label23.TabIndex = 128
        Me.Label23.Text = "Mobile No."
        'txtCountryCode
        Me.txtCountryCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCountryCode.Location = New System.Drawing.Point(6, 26)
        Me.txtCountryCode.MaxLength = 2
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(42, 21)
        Me.txtCountryCode.TabIndex = 1
        'txtMobNo
        Me.txtMobNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobNo.Location = New System.Drawing.Point(51, 26)
        Me.txtMobNo.MaxLength = 10
        Me.txtMobNo.Name = "txtMobNo"
        Me.txtMobNo.Size = New System.Drawing.Size(209, 21)
        Me.txtMobNo.TabIndex = 2
        'GroupBox5
        Me.GroupBox5.Controls.Add(Me.chkEmailPref)
        Me.GroupBox5.Controls.Add(Me.lstViewEmail)
        Me.GroupBox5.Controls.Add(Me.btnEmailUp)
        Me.GroupBox5.Controls.Add(Me.btnEmailDown)
        Me.GroupBox5.Controls.Add(Me.btnAddEmail)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.txtEmailId)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(682, 228)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(290, 100)
        Me.GroupBox5.TabIndex = 43
        Me.GroupBox5.TabStop = False
        'chkEmailPref
        Me.chkEmailPref.AutoSize = True
        Me.chkEmailPref.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmailPref.ForeColor = System.Drawing.Color.Black
        Me.chkEmailPref.Location = New System.Drawing.Point(178, 7)
        Me.chkEmailPref.Name = "chkEmailPref"
        Me.chkEmailPref.Size = New System.Drawing.Size(73, 19)
        Me.chkEmailPref.TabIndex = 0
        Me.chkEmailPref.Text = "Prefered"
        Me.chkEmailPref.UseVisualStyleBackColor = True
        'lstViewEmail
        Me.lstViewEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstViewEmail.Location = New System.Drawing.Point(6, 49)
        Me.lstViewEmail.Name = "lstViewEmail"
        Me.lstViewEmail.Size = New System.Drawing.Size(255, 42)
        Me.lstViewEmail.TabIndex = 2
        Me.lstViewEmail.TabStop = False
        Me.lstViewEmail.UseCompatibleStateImageBehavior = False
        'btnEmailUp
        Me.btnEmailUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEmailUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEmailUp.Image = CType(resources.GetObject("btnEmailUp.Image"), System.Drawing.Image)
        Me.btnEmailUp.Location = New System.Drawing.Point(264, 49)
        Me.btnEmailUp.Name = "btnEmailUp"
        Me.btnEmailUp.Size = New System.Drawing.Size(20, 24)
        Me.btnEmailUp.TabIndex = 3
        Me.btnEmailUp.TabStop = False
        Me.btnEmailUp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEmailUp.UseVisualStyleBackColor = False
        'btnEmailDown
        Me.btnEmailDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEmailDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEmailDown.Image = CType(resources.GetObject("btnEmailDown.Image"), System.Drawing.Image)
        Me.btnEmailDown.Location = New System.Drawing.Point(264, 76)
        Me.btnEmailDown.Name = "btnEmailDown"
        Me.btnEmailDown.Size = New System.Drawing.Size(20, 22)
        Me.btnEmailDown.TabIndex = 4
        Me.btnEmailDown.TabStop = False
        Me.btnEmailDown.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEmailDown.UseVisualStyleBackColor = False
        'btnAddEmail
        Me.btnAddEmail.BackColor = System.Drawing.Color.Transparent
        Me.btnAddEmail.BackgroundImage = CType(resources.GetObject("btnAddEmail.BackgroundImage"), System.Drawing.Image)
        Me.btnAddEmail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAddEmail.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnAddEmail.FlatAppearance.BorderSize = 0
        Me.btnAddEmail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnAddEmail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnAddEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddEmail.ForeColor = System.Drawing.Color.White
        Me.btnAddEmail.Location = New System.Drawing.Point(264, 26)
        Me.btnAddEmail.Name = "btnAddEmail"
        Me.btnAddEmail.Size = New System.Drawing.Size(20, 20)
        Me.btnAddEmail.TabIndex = 2
        Me.btnAddEmail.UseVisualStyleBackColor = False
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(6, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Email-ID"
        'txtEmailId
        Me.txtEmailId.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmailId.Location = New System.Drawing.Point(6, 26)
        Me.txtEmailId.MaxLength = 50
        Me.txtEmailId.Name = "txtEmailId"
        Me.txtEmailId.Size = New System.Drawing.Size(253, 21)
        Me.txtEmailId.TabIndex = 1
        'ddlInformation3
        Me.ddlInformation3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlInformation3.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlInformation3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInformation3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInformation3.FormattingEnabled = True
        Me.ddlInformation3.Location = New System.Drawing.Point(476, 308)
        Me.ddlInformation3.MaxLength = 50
        Me.ddlInformation3.Name = "ddlInformation3"
        Me.ddlInformation3.Size = New System.Drawing.Size(192, 23)
        Me.ddlInformation3.TabIndex = 31
        'lblInformation3
        Me.lblInformation3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation3.Location = New System.Drawing.Point(352, 309)
        Me.lblInformation3.Name = "lblInformation3"
        Me.lblInformation3.Size = New System.Drawing.Size(111, 21)
        Me.lblInformation3.TabIndex = 527
        Me.lblInformation3.Text = "Information 3"
        'ddlInformation1
        Me.ddlInformation1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlInformation1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlInformation1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInformation1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInformation1.FormattingEnabled = True
        Me.ddlInformation1.Location = New System.Drawing.Point(476, 254)
        Me.ddlInformation1.MaxLength = 50
        Me.ddlInformation1.Name = "ddlInformation1"
        Me.ddlInformation1.Size = New System.Drawing.Size(192, 23)
        Me.ddlInformation1.TabIndex = 29
        'ddlInformation2
        Me.ddlInformation2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlInformation2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlInformation2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInformation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInformation2.FormattingEnabled = True
        Me.ddlInformation2.Location = New System.Drawing.Point(476, 281)
        Me.ddlInformation2.MaxLength = 50
        Me.ddlInformation2.Name = "ddlInformation2"
        Me.ddlInformation2.Size = New System.Drawing.Size(192, 23)
        Me.ddlInformation2.TabIndex = 30
        'lblInformation1
        Me.lblInformation1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation1.Location = New System.Drawing.Point(352, 257)
        Me.lblInformation1.Name = "lblInformation1"
        Me.lblInformation1.Size = New System.Drawing.Size(111, 16)
        Me.lblInformation1.TabIndex = 526
        Me.lblInformation1.Text = "Information 1"
        'lblInformation2
        Me.lblInformation2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation2.Location = New System.Drawing.Point(352, 285)
        Me.lblInformation2.Name = "lblInformation2"
        Me.lblInformation2.Size = New System.Drawing.Size(111, 16)
        Me.lblInformation2.TabIndex = 525
        Me.lblInformation2.Text = "Information 2"
        'ddlResponsibility
        Me.ddlResponsibility.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlResponsibility.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlResponsibility.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlResponsibility.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlResponsibility.FormattingEnabled = True
        Me.ddlResponsibility.Location = New System.Drawing.Point(476, 226)
        Me.ddlResponsibility.MaxLength = 50
        Me.ddlResponsibility.Name = "ddlResponsibility"
        Me.ddlResponsibility.Size = New System.Drawing.Size(192, 23)
        Me.ddlResponsibility.TabIndex = 28
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(352, 229)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 16)
        Me.Label20.TabIndex = 521
        Me.Label20.Text = "Responsibility"
        'dtpDOJ
        Me.dtpDOJ.Checked = False
        Me.dtpDOJ.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDOJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDOJ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDOJ.Location = New System.Drawing.Point(476, 170)
        Me.dtpDOJ.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDOJ.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDOJ.Name = "dtpDOJ"
        Me.dtpDOJ.ShowCheckBox = True
        Me.dtpDOJ.Size = New System.Drawing.Size(129, 23)
        Me.dtpDOJ.TabIndex = 26
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(352, 173)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 16)
        Me.Label19.TabIndex = 520
        Me.Label19.Text = "Date of Joining"
        'ddlMemberType
        Me.ddlMemberType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlMemberType.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlMemberType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlMemberType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlMemberType.FormattingEnabled = True
        Me.ddlMemberType.Location = New System.Drawing.Point(476, 198)
        Me.ddlMemberType.MaxLength = 50
        Me.ddlMemberType.Name = "ddlMemberType"
        Me.ddlMemberType.Size = New System.Drawing.Size(192, 23)
        Me.ddlMemberType.TabIndex = 27
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(352, 201)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 16)
        Me.Label16.TabIndex = 517
        Me.Label16.Text = "Member Type"
        'lblInformation4
        Me.lblInformation4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation4.Location = New System.Drawing.Point(352, 338)
        Me.lblInformation4.Name = "lblInformation4"
        Me.lblInformation4.Size = New System.Drawing.Size(90, 16)
        Me.lblInformation4.TabIndex = 540
        Me.lblInformation4.Text = "Information 4"
        'txtInformation4
        Me.txtInformation4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInformation4.Location = New System.Drawing.Point(476, 336)
        Me.txtInformation4.MaxLength = 50
        Me.txtInformation4.Name = "txtInformation4"
        Me.txtInformation4.Size = New System.Drawing.Size(192, 21)
        Me.txtInformation4.TabIndex = 32
        'dtpInfo7
        Me.dtpInfo7.Checked = False
        Me.dtpInfo7.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInfo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInfo7.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInfo7.Location = New System.Drawing.Point(476, 413)
        Me.dtpInfo7.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpInfo7.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpInfo7.Name = "dtpInfo7"
        Me.dtpInfo7.ShowCheckBox = True
        Me.dtpInfo7.Size = New System.Drawing.Size(129, 23)
        Me.dtpInfo7.TabIndex = 35
        'dtpInfo9
        Me.dtpInfo9.Checked = False
        Me.dtpInfo9.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInfo9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInfo9.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInfo9.Location = New System.Drawing.Point(476, 466)
        Me.dtpInfo9.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpInfo9.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpInfo9.Name = "dtpInfo9"
        Me.dtpInfo9.ShowCheckBox = True
        Me.dtpInfo9.Size = New System.Drawing.Size(129, 23)
        Me.dtpInfo9.TabIndex = 37
        'dtpInfo8
        Me.dtpInfo8.Checked = False
        Me.dtpInfo8.CustomFormat = "dd/MMM/yyyy"
        Me.dtpInfo8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpInfo8.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpInfo8.Location = New System.Drawing.Point(476, 439)
        Me.dtpInfo8.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpInfo8.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpInfo8.Name = "dtpInfo8"
        Me.dtpInfo8.ShowCheckBox = True
        Me.dtpInfo8.Size = New System.Drawing.Size(129, 23)
        Me.dtpInfo8.TabIndex = 36
        'lblInformation9
        Me.lblInformation9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation9.Location = New System.Drawing.Point(352, 469)
        Me.lblInformation9.Name = "lblInformation9"
        Me.lblInformation9.Size = New System.Drawing.Size(89, 16)
        Me.lblInformation9.TabIndex = 543
        Me.lblInformation9.Text = "Information 9"
        'lblInformation8
        Me.lblInformation8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation8.Location = New System.Drawing.Point(352, 442)
        Me.lblInformation8.Name = "lblInformation8"
        Me.lblInformation8.Size = New System.Drawing.Size(95, 16)
        Me.lblInformation8.TabIndex = 542
        Me.lblInformation8.Text = "Information 8"
        'lblInformation7
        Me.lblInformation7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation7.Location = New System.Drawing.Point(352, 416)
        Me.lblInformation7.Name = "lblInformation7"
        Me.lblInformation7.Size = New System.Drawing.Size(85, 16)
        Me.lblInformation7.TabIndex = 541
        Me.lblInformation7.Text = "Information 7"
        'lblInformation6
        Me.lblInformation6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation6.Location = New System.Drawing.Point(352, 390)
        Me.lblInformation6.Name = "lblInformation6"
        Me.lblInformation6.Size = New System.Drawing.Size(89, 16)
        Me.lblInformation6.TabIndex = 550
        Me.lblInformation6.Text = "Information 6"
        'txtInformation5
        Me.txtInformation5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInformation5.Location = New System.Drawing.Point(476, 362)
        Me.txtInformation5.MaxLength = 50
        Me.txtInformation5.Name = "txtInformation5"
        Me.txtInformation5.Size = New System.Drawing.Size(192, 21)
        Me.txtInformation5.TabIndex = 33
        'lblInformation5
        Me.lblInformation5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInformation5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lblInformation5.Location = New System.Drawing.Point(352, 364)
        Me.lblInformation5.Name = "lblInformation5"
        Me.lblInformation5.Size = New System.Drawing.Size(93, 16)
        Me.lblInformation5.TabIndex = 549
        Me.lblInformation5.Text = "Information 5 "
        'txtInformation6
        Me.txtInformation6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInformation6.Location = New System.Drawing.Point(476, 388)
        Me.txtInformation6.MaxLength = 50
        Me.txtInformation6.Name = "txtInformation6"
        Me.txtInformation6.Size = New System.Drawing.Size(192, 21)
        Me.txtInformation6.TabIndex = 34
        'txtOfficePhoneNo
        Me.txtOfficePhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOfficePhoneNo.Location = New System.Drawing.Point(476, 116)
        Me.txtOfficePhoneNo.MaxLength = 30
        Me.txtOfficePhoneNo.Name = "txtOfficePhoneNo"
        Me.txtOfficePhoneNo.Size = New System.Drawing.Size(192, 21)
        Me.txtOfficePhoneNo.TabIndex = 24
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(352, 118)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 16)
        Me.Label13.TabIndex = 597
        Me.Label13.Text = "Office Phone"
        'ddlDesignation
        Me.ddlDesignation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlDesignation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlDesignation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlDesignation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlDesignation.FormattingEnabled = True
        Me.ddlDesignation.Location = New System.Drawing.Point(476, 142)
        Me.ddlDesignation.MaxLength = 50
        Me.ddlDesignation.Name = "ddlDesignation"
        Me.ddlDesignation.Size = New System.Drawing.Size(192, 23)
        Me.ddlDesignation.TabIndex = 25
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(352, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 596
        Me.Label12.Text = "Office Address"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(352, 145)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 16)
        Me.Label11.TabIndex = 595
        Me.Label11.Text = "Designation"
        'txtPanCardNo
        Me.txtPanCardNo.Location = New System.Drawing.Point(129, 496)
        Me.txtPanCardNo.MaxLength = 10
        Me.txtPanCardNo.Name = "txtPanCardNo"
        Me.txtPanCardNo.Size = New System.Drawing.Size(209, 21)
        Me.txtPanCardNo.TabIndex = 20
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(4, 498)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 16)
        Me.Label26.TabIndex = 590
        Me.Label26.Text = "Pan Card No."
        'txtAdharCardNo
        Me.txtAdharCardNo.Location = New System.Drawing.Point(129, 471)
        Me.txtAdharCardNo.MaxLength = 20
        Me.txtAdharCardNo.Name = "txtAdharCardNo"
        Me.txtAdharCardNo.Size = New System.Drawing.Size(209, 21)
        Me.txtAdharCardNo.TabIndex = 19
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(4, 473)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 16)
        Me.Label14.TabIndex = 588
        Me.Label14.Text = "UID"
        'ddlBloodGroup
        Me.ddlBloodGroup.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlBloodGroup.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlBloodGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlBloodGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlBloodGroup.FormattingEnabled = True
        Me.ddlBloodGroup.Location = New System.Drawing.Point(286, 363)
        Me.ddlBloodGroup.MaxLength = 5
        Me.ddlBloodGroup.Name = "ddlBloodGroup"
        Me.ddlBloodGroup.Size = New System.Drawing.Size(52, 23)
        Me.ddlBloodGroup.TabIndex = 15
        'lblBloodGroup
        Me.lblBloodGroup.AutoSize = True
        Me.lblBloodGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBloodGroup.ForeColor = System.Drawing.Color.Black
        Me.lblBloodGroup.Location = New System.Drawing.Point(207, 366)
        Me.lblBloodGroup.Name = "lblBloodGroup"
        Me.lblBloodGroup.Size = New System.Drawing.Size(84, 16)
        Me.lblBloodGroup.TabIndex = 587
        Me.lblBloodGroup.Text = "Blood Group"
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(113, 366)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(14, 16)
        Me.Label9.TabIndex = 585
        Me.Label9.Text = "*"
        'ddlCaste
        Me.ddlCaste.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlCaste.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlCaste.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlCaste.FormattingEnabled = True
        Me.ddlCaste.Location = New System.Drawing.Point(129, 444)
        Me.ddlCaste.MaxLength = 50
        Me.ddlCaste.Name = "ddlCaste"
        Me.ddlCaste.Size = New System.Drawing.Size(209, 23)
        Me.ddlCaste.TabIndex = 18
        'ddlReligion
        Me.ddlReligion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlReligion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlReligion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlReligion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlReligion.FormattingEnabled = True
        Me.ddlReligion.Location = New System.Drawing.Point(129, 417)
        Me.ddlReligion.MaxLength = 50
        Me.ddlReligion.Name = "ddlReligion"
        Me.ddlReligion.Size = New System.Drawing.Size(209, 23)
        Me.ddlReligion.TabIndex = 17
        'lblCaste
        Me.lblCaste.AutoSize = True
        Me.lblCaste.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaste.ForeColor = System.Drawing.Color.Black
        Me.lblCaste.Location = New System.Drawing.Point(4, 447)
        Me.lblCaste.Name = "lblCaste"
        Me.lblCaste.Size = New System.Drawing.Size(43, 16)
        Me.lblCaste.TabIndex = 583
        Me.lblCaste.Text = "Caste"
        'lblReligion
        Me.lblReligion.AutoSize = True
        Me.lblReligion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReligion.ForeColor = System.Drawing.Color.Black
        Me.lblReligion.Location = New System.Drawing.Point(4, 420)
        Me.lblReligion.Name = "lblReligion"
        Me.lblReligion.Size = New System.Drawing.Size(58, 16)
        Me.lblReligion.TabIndex = 584
        Me.lblReligion.Text = "Religion"
        'ddlMartialStatus
        Me.ddlMartialStatus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlMartialStatus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlMartialStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlMartialStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlMartialStatus.FormattingEnabled = True
        Me.ddlMartialStatus.Location = New System.Drawing.Point(129, 390)
        Me.ddlMartialStatus.MaxLength = 50
        Me.ddlMartialStatus.Name = "ddlMartialStatus"
        Me.ddlMartialStatus.Size = New System.Drawing.Size(209, 23)
        Me.ddlMartialStatus.TabIndex = 16
        'lblMartialStatus
        Me.lblMartialStatus.AutoSize = True
        Me.lblMartialStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMartialStatus.ForeColor = System.Drawing.Color.Black
        Me.lblMartialStatus.Location = New System.Drawing.Point(4, 393)
        Me.lblMartialStatus.Name = "lblMartialStatus"
        Me.lblMartialStatus.Size = New System.Drawing.Size(88, 16)
        Me.lblMartialStatus.TabIndex = 580
        Me.lblMartialStatus.Text = "Marital Status"
        'lblGender
        Me.lblGender.AutoSize = True
        Me.lblGender.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGender.ForeColor = System.Drawing.Color.Black
        Me.lblGender.Location = New System.Drawing.Point(4, 366)
        Me.lblGender.Name = "lblGender"
        Me.lblGender.Size = New System.Drawing.Size(53, 16)
        Me.lblGender.TabIndex = 578
        Me.lblGender.Text = "Gender"
        'ddlGender
        Me.ddlGender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlGender.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlGender.FormattingEnabled = True
        Me.ddlGender.Items.AddRange(New Object() {"Male", "Female"})
        Me.ddlGender.Location = New System.Drawing.Point(129, 363)
        Me.ddlGender.Name = "ddlGender"
        Me.ddlGender.Size = New System.Drawing.Size(74, 23)
        Me.ddlGender.TabIndex = 14
        'dtpDOB
        Me.dtpDOB.Checked = False
        Me.dtpDOB.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDOB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDOB.Location = New System.Drawing.Point(129, 336)
        Me.dtpDOB.MaxDate = New Date(2050, 1, 1, 0, 0, 0, 0)
        Me.dtpDOB.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDOB.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDOB.Name = "dtpDOB"
        Me.dtpDOB.ShowCheckBox = True
        Me.dtpDOB.Size = New System.Drawing.Size(128, 23)
        Me.dtpDOB.TabIndex = 12
        'lblDOB
        Me.lblDOB.AutoSize = True
        Me.lblDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDOB.ForeColor = System.Drawing.Color.Black
        Me.lblDOB.Location = New System.Drawing.Point(4, 339)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(37, 16)
        Me.lblDOB.TabIndex = 576
        Me.lblDOB.Text = "DOB"
        'txtPhoneNo
        Me.txtPhoneNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPhoneNo.Location = New System.Drawing.Point(129, 310)
        Me.txtPhoneNo.MaxLength = 30
        Me.txtPhoneNo.Name = "txtPhoneNo"
        Me.txtPhoneNo.Size = New System.Drawing.Size(209, 21)
        Me.txtPhoneNo.TabIndex = 11
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(4, 312)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 16)
        Me.Label7.TabIndex = 573
        Me.Label7.Text = "Residential Ph No."
        'lblResArea
        Me.lblResArea.AutoSize = True
        Me.lblResArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResArea.ForeColor = System.Drawing.Color.Black
        Me.lblResArea.Location = New System.Drawing.Point(4, 259)
        Me.lblResArea.Name = "lblResArea"
        Me.lblResArea.Size = New System.Drawing.Size(37, 16)
        Me.lblResArea.TabIndex = 572
        Me.lblResArea.Text = "Area"
        'lblResDistrict
        Me.lblResDistrict.AutoSize = True
        Me.lblResDistrict.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResDistrict.ForeColor = System.Drawing.Color.Black
        Me.lblResDistrict.Location = New System.Drawing.Point(4, 286)
        Me.lblResDistrict.Name = "lblResDistrict"
        Me.lblResDistrict.Size = New System.Drawing.Size(48, 16)
        Me.lblResDistrict.TabIndex = 571
        Me.lblResDistrict.Text = "District"
        'ddlArea
        Me.ddlArea.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlArea.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlArea.FormattingEnabled = True
        Me.ddlArea.Location = New System.Drawing.Point(129, 256)
        Me.ddlArea.MaxLength = 50
        Me.ddlArea.Name = "ddlArea"
        Me.ddlArea.Size = New System.Drawing.Size(209, 23)
        Me.ddlArea.TabIndex = 9
        'ddlDistrict
        Me.ddlDistrict.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlDistrict.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlDistrict.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlDistrict.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlDistrict.FormattingEnabled = True
        Me.ddlDistrict.Location = New System.Drawing.Point(129, 283)
        Me.ddlDistrict.MaxLength = 50
        Me.ddlDistrict.Name = "ddlDistrict"
        Me.ddlDistrict.Size = New System.Drawing.Size(209, 23)
        Me.ddlDistrict.TabIndex = 10
        'txtPermanentAddress
        Me.txtPermanentAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPermanentAddress.ForeColor = System.Drawing.Color.Black
        Me.txtPermanentAddress.Location = New System.Drawing.Point(129, 146)
        Me.txtPermanentAddress.MaxLength = 250
        Me.txtPermanentAddress.Multiline = True
        Me.txtPermanentAddress.Name = "txtPermanentAddress"
        Me.txtPermanentAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPermanentAddress.Size = New System.Drawing.Size(209, 51)
        Me.txtPermanentAddress.TabIndex = 7
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(4, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 16)
        Me.Label5.TabIndex = 565
        Me.Label5.Text = "Permanent Address"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(111, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "*"
        'txtName
        Me.txtName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(129, 71)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(209, 21)
        Me.txtName.TabIndex = 4
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(111, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 16)
        Me.Label3.TabIndex = 562
        Me.Label3.Text = "*"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 16)
        Me.Label2.TabIndex = 561
        Me.Label2.Text = "Name"
        'lblSalutaion
        Me.lblSalutaion.AutoSize = True
        Me.lblSalutaion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSalutaion.ForeColor = System.Drawing.Color.Black
        Me.lblSalutaion.Location = New System.Drawing.Point(4, 47)
        Me.lblSalutaion.Name = "lblSalutaion"
        Me.lblSalutaion.Size = New System.Drawing.Size(67, 16)
        Me.lblSalutaion.TabIndex = 559
        Me.lblSalutaion.Text = "Salutation"
        'lblContactType
        Me.lblContactType.AutoSize = True
        Me.lblContactType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContactType.ForeColor = System.Drawing.Color.Black
        Me.lblContactType.Location = New System.Drawing.Point(4, 21)
        Me.lblContactType.Name = "lblContactType"
        Me.lblContactType.Size = New System.Drawing.Size(107, 16)
        Me.lblContactType.TabIndex = 557
        Me.lblContactType.Text = "Membership No."
        'ddlQualification
        Me.ddlQualification.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlQualification.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlQualification.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlQualification.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlQualification.FormattingEnabled = True
        Me.ddlQualification.Location = New System.Drawing.Point(129, 521)
        Me.ddlQualification.MaxLength = 50
        Me.ddlQualification.Name = "ddlQualification"
        Me.ddlQualification.Size = New System.Drawing.Size(209, 23)
        Me.ddlQualification.TabIndex = 21
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(4, 524)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(81, 16)
        Me.Label15.TabIndex = 598
        Me.Label15.Text = "Qualification"
        'txtOfficeAddress
        Me.txtOfficeAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOfficeAddress.ForeColor = System.Drawing.Color.Black
        Me.txtOfficeAddress.Location = New System.Drawing.Point(476, 45)
        Me.txtOfficeAddress.MaxLength = 250
        Me.txtOfficeAddress.Multiline = True
        Me.txtOfficeAddress.Name = "txtOfficeAddress"
        Me.txtOfficeAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOfficeAddress.Size = New System.Drawing.Size(192, 66)
        Me.txtOfficeAddress.TabIndex = 23
        'txtAge
        Me.txtAge.Enabled = False
        Me.txtAge.Location = New System.Drawing.Point(298, 337)
        Me.txtAge.MaxLength = 100
        Me.txtAge.Name = "txtAge"
        Me.txtAge.Size = New System.Drawing.Size(40, 21)
        Me.txtAge.TabIndex = 13
        Me.txtAge.TabStop = False
        'Label28
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(263, 339)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(33, 16)
        Me.Label28.TabIndex = 606
        Me.Label28.Text = "Age"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(129, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 16)
        Me.Label1.TabIndex = 608
        Me.Label1.Text = "Prefix"
        'txtMembershipNo
        Me.txtMembershipNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMembershipNo.Location = New System.Drawing.Point(189, 19)
        Me.txtMembershipNo.MaxLength = 5
        Me.txtMembershipNo.Name = "txtMembershipNo"
        Me.txtMembershipNo.Size = New System.Drawing.Size(75, 21)
        Me.txtMembershipNo.TabIndex = 1
        'txtPrefix
        Me.txtPrefix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrefix.Location = New System.Drawing.Point(129, 19)
        Me.txtPrefix.MaxLength = 5
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(54, 21)
        Me.txtPrefix.TabIndex = 0
        'txtSuffix
        Me.txtSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSuffix.Location = New System.Drawing.Point(270, 19)
        Me.txtSuffix.MaxLength = 5
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(62, 21)
        Me.txtSuffix.TabIndex = 2
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(271, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(39, 16)
        Me.Label21.TabIndex = 611
        Me.Label21.Text = "Suffix"
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(188, 2)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(67, 16)
        Me.Label22.TabIndex = 612
        Me.Label22.Text = "Serial No."
        'GroupBox1
        Me.GroupBox1.Location = New System.Drawing.Point(345, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(2, 552)
        Me.GroupBox1.TabIndex = 613
        Me.GroupBox1.TabStop = False
        'Label24
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(352, 21)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 16)
        Me.Label24.TabIndex = 614
        Me.Label24.Text = "Occupation"
        'ddlOccupation
        Me.ddlOccupation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlOccupation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlOccupation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlOccupation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlOccupation.FormattingEnabled = True
        Me.ddlOccupation.Location = New System.Drawing.Point(476, 18)
        Me.ddlOccupation.MaxLength = 50
        Me.ddlOccupation.Name = "ddlOccupation"
        Me.ddlOccupation.Size = New System.Drawing.Size(192, 23)
        Me.ddlOccupation.TabIndex = 22
        'GroupBox2
        Me.GroupBox2.Location = New System.Drawing.Point(674, -4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(2, 552)
        Me.GroupBox2.TabIndex = 616
        Me.GroupBox2.TabStop = False
        'lblTerminated
        Me.lblTerminated.AutoSize = True
        Me.lblTerminated.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTerminated.ForeColor = System.Drawing.Color.Red
        Me.lblTerminated.Location = New System.Drawing.Point(827, 97)
        Me.lblTerminated.Name = "lblTerminated"
        Me.lblTerminated.Size = New System.Drawing.Size(130, 26)
        Me.lblTerminated.TabIndex = 617
        Me.lblTerminated.Text = "Terminated"
        Me.lblTerminated.Visible = False
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(352, 525)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(121, 16)
        Me.Label17.TabIndex = 625
        Me.Label17.Text = "Releaving Reason"
        'ddlReason
        Me.ddlReason.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlReason.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlReason.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlReason.FormattingEnabled = True
        Me.ddlReason.Location = New System.Drawing.Point(476, 522)
        Me.ddlReason.MaxLength = 50
        Me.ddlReason.Name = "ddlReason"
        Me.ddlReason.Size = New System.Drawing.Size(178, 23)
        Me.ddlReason.TabIndex = 39
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(352, 498)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 624
        Me.Label10.Text = "Date of Releaving"
        'dtpDOR
        Me.dtpDOR.Checked = False
        Me.dtpDOR.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDOR.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDOR.Location = New System.Drawing.Point(476, 495)
        Me.dtpDOR.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDOR.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDOR.Name = "dtpDOR"
        Me.dtpDOR.ShowCheckBox = True
        Me.dtpDOR.Size = New System.Drawing.Size(129, 23)
        Me.dtpDOR.TabIndex = 38
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.ddlRelationship)
        Me.GroupBox3.Controls.Add(Me.dtpNomineeDOB)
        Me.GroupBox3.Controls.Add(Me.txtNomineeAddress)
        Me.GroupBox3.Controls.Add(Me.txtNomineePhone)
        Me.GroupBox3.Controls.Add(Me.txtNomineeName)
        Me.GroupBox3.Controls.Add(Me.Label34)
        Me.GroupBox3.Controls.Add(Me.Label33)
        Me.GroupBox3.Controls.Add(Me.Label32)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(682, 329)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(289, 160)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Nominee Details"
        'ddlRelationship
        Me.ddlRelationship.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlRelationship.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlRelationship.FormattingEnabled = True
        Me.ddlRelationship.Location = New System.Drawing.Point(89, 66)
        Me.ddlRelationship.Name = "ddlRelationship"
        Me.ddlRelationship.Size = New System.Drawing.Size(195, 23)
        Me.ddlRelationship.TabIndex = 2
        'dtpNomineeDOB
        Me.dtpNomineeDOB.Checked = False
        Me.dtpNomineeDOB.CustomFormat = "dd/MMM/yyyy"
        Me.dtpNomineeDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpNomineeDOB.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpNomineeDOB.Location = New System.Drawing.Point(89, 40)
        Me.dtpNomineeDOB.MaxDate = New Date(2050, 1, 1, 0, 0, 0, 0)
        Me.dtpNomineeDOB.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpNomineeDOB.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpNomineeDOB.Name = "dtpNomineeDOB"
        Me.dtpNomineeDOB.ShowCheckBox = True
        Me.dtpNomineeDOB.Size = New System.Drawing.Size(128, 23)
        Me.dtpNomineeDOB.TabIndex = 1
        'txtNomineeAddress
        Me.txtNomineeAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomineeAddress.Location = New System.Drawing.Point(89, 92)
        Me.txtNomineeAddress.MaxLength = 250
        Me.txtNomineeAddress.Multiline = True
        Me.txtNomineeAddress.Name = "txtNomineeAddress"
        Me.txtNomineeAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNomineeAddress.Size = New System.Drawing.Size(195, 39)
        Me.txtNomineeAddress.TabIndex = 3
        'txtNomineePhone
        Me.txtNomineePhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomineePhone.Location = New System.Drawing.Point(89, 134)
        Me.txtNomineePhone.MaxLength = 50
        Me.txtNomineePhone.Name = "txtNomineePhone"
        Me.txtNomineePhone.Size = New System.Drawing.Size(195, 21)
        Me.txtNomineePhone.TabIndex = 4
        'txtNomineeName
        Me.txtNomineeName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNomineeName.Location = New System.Drawing.Point(89, 16)
        Me.txtNomineeName.MaxLength = 50
        Me.txtNomineeName.Name = "txtNomineeName"
        Me.txtNomineeName.Size = New System.Drawing.Size(195, 21)
        Me.txtNomineeName.TabIndex = 0
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(6, 136)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(47, 16)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Phone"
        'Label33
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(6, 92)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(59, 16)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Address"
        'Label32
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(6, 69)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(83, 16)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "Relationship"
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(6, 44)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 16)
        Me.Label31.TabIndex = 1
        Me.Label31.Text = "DOB"
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(6, 18)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(45, 16)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Name"
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(682, 489)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 16)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "Remarks"
        'txtRemarks
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.ForeColor = System.Drawing.Color.Black
        Me.txtRemarks.Location = New System.Drawing.Point(682, 506)
        Me.txtRemarks.MaxLength = 250
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtRemarks.Size = New System.Drawing.Size(290, 39)
        Me.txtRemarks.TabIndex = 46
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(4, 201)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 16)
        Me.Label6.TabIndex = 567
        Me.Label6.Text = "Present Address"
        'txtPresentAddress
        Me.txtPresentAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPresentAddress.ForeColor = System.Drawing.Color.Black
        Me.txtPresentAddress.Location = New System.Drawing.Point(129, 201)
        Me.txtPresentAddress.MaxLength = 250
        Me.txtPresentAddress.Multiline = True
        Me.txtPresentAddress.Name = "txtPresentAddress"
        Me.txtPresentAddress.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPresentAddress.Size = New System.Drawing.Size(209, 51)
        Me.txtPresentAddress.TabIndex = 8
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(4, 123)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 16)
        Me.Label29.TabIndex = 619
        Me.Label29.Text = "Spouse"
        'txtSpouse
        Me.txtSpouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpouse.Location = New System.Drawing.Point(129, 121)
        Me.txtSpouse.MaxLength = 50
        Me.txtSpouse.Name = "txtSpouse"
        Me.txtSpouse.Size = New System.Drawing.Size(209, 21)
        Me.txtSpouse.TabIndex = 6
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 98)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(46, 16)
        Me.Label27.TabIndex = 618
        Me.Label27.Text = "Father"
        'txtFather
        Me.txtFather.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFather.Location = New System.Drawing.Point(129, 96)
        Me.txtFather.MaxLength = 50
        Me.txtFather.Name = "txtFather"
        Me.txtFather.Size = New System.Drawing.Size(209, 21)
        Me.txtFather.TabIndex = 5
        'ddlSalutation
        Me.ddlSalutation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSalutation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlSalutation.FormattingEnabled = True
        Me.ddlSalutation.Location = New System.Drawing.Point(129, 44)
        Me.ddlSalutation.MaxLength = 5
        Me.ddlSalutation.Name = "ddlSalutation"
        Me.ddlSalutation.Size = New System.Drawing.Size(71, 23)
        Me.ddlSalutation.TabIndex = 3
        'frmMemberRegistration
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(974, 589)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ddlReason)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.dtpDOR)
        Me.Controls.Add(Me.txtSpouse)
        Me.Controls.Add(Me.txtFather)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.lblTerminated)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.ddlOccupation)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.ddlQualification)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtAge)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txtOfficeAddress)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtOfficePhoneNo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ddlDesignation)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtPanCardNo)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.txtAdharCardNo)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.ddlBloodGroup)
        Me.Controls.Add(Me.lblBloodGroup)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ddlCaste)
        Me.Controls.Add(Me.ddlReligion)
        Me.Controls.Add(Me.lblCaste)
        Me.Controls.Add(Me.lblReligion)
        Me.Controls.Add(Me.ddlMartialStatus)
        Me.Controls.Add(Me.lblMartialStatus)
        Me.Controls.Add(Me.lblGender)
        Me.Controls.Add(Me.ddlGender)
        Me.Controls.Add(Me.dtpDOB)
        Me.Controls.Add(Me.lblDOB)
        Me.Controls.Add(Me.txtPhoneNo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblResArea)
        Me.Controls.Add(Me.lblResDistrict)
        Me.Controls.Add(Me.ddlArea)
        Me.Controls.Add(Me.ddlDistrict)
        Me.Controls.Add(Me.txtPresentAddress)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPermanentAddress)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ddlSalutation)
        Me.Controls.Add(Me.lblSalutaion)
        Me.Controls.Add(Me.txtMembershipNo)
        Me.Controls.Add(Me.lblContactType)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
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
        Me.Controls.Add(Me.txtInformation4)
        Me.Controls.Add(Me.ddlInformation3)
        Me.Controls.Add(Me.lblInformation3)
        Me.Controls.Add(Me.ddlInformation1)
        Me.Controls.Add(Me.ddlInformation2)
        Me.Controls.Add(Me.lblInformation1)
        Me.Controls.Add(Me.lblInformation2)
        Me.Controls.Add(Me.ddlResponsibility)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.dtpDOJ)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.ddlMemberType)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.lnkAddPhoto)
        Me.Controls.Add(Me.lnkRemovePhoto)
        Me.Controls.Add(Me.pbContactImg)
        Me.Controls.Add(Me.GroupBox6)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMemberRegistration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = cnstFormCaption
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.pbContactImg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
