<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomFormat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCustomFormat))
        Me.tbSMSFormat = New System.Windows.Forms.TabControl()
        Me.tbpSMSFormatSettingsMthd1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtCommonFormat = New System.Windows.Forms.TextBox()
        Me.tlContents = New System.Windows.Forms.ToolStrip()
        Me.tlSubMembershipNo = New System.Windows.Forms.ToolStripButton()
        Me.tlSubSalutaion = New System.Windows.Forms.ToolStripButton()
        Me.tlSubName = New System.Windows.Forms.ToolStripButton()
        Me.tlSubAddressPermanent = New System.Windows.Forms.ToolStripButton()
        Me.tlsubPresentAddress = New System.Windows.Forms.ToolStripButton()
        Me.tlSubArea = New System.Windows.Forms.ToolStripButton()
        Me.tlSubDistrict = New System.Windows.Forms.ToolStripButton()
        Me.tlsubDOB = New System.Windows.Forms.ToolStripButton()
        Me.tlSubOffAddress = New System.Windows.Forms.ToolStripButton()
        Me.tlSubDesignation = New System.Windows.Forms.ToolStripButton()
        Me.tlSubQualification = New System.Windows.Forms.ToolStripButton()
        Me.tlSubBloodGrp = New System.Windows.Forms.ToolStripButton()
        Me.tlSubMobNo = New System.Windows.Forms.ToolStripButton()
        Me.tlSubPhNo = New System.Windows.Forms.ToolStripButton()
        Me.tlsubOffPhNo = New System.Windows.Forms.ToolStripButton()
        Me.tlSubReligion = New System.Windows.Forms.ToolStripButton()
        Me.tlSubCaste = New System.Windows.Forms.ToolStripButton()
        Me.tlSubEmail = New System.Windows.Forms.ToolStripButton()
        Me.tlSubOccupation = New System.Windows.Forms.ToolStripButton()
        Me.tlSubMemberType = New System.Windows.Forms.ToolStripButton()
        Me.tlSubInfm2 = New System.Windows.Forms.ToolStripButton()
        Me.tlSubInfm4 = New System.Windows.Forms.ToolStripButton()
        Me.tlSubInfm5 = New System.Windows.Forms.ToolStripButton()
        Me.tlSubInfm6 = New System.Windows.Forms.ToolStripButton()
        Me.tlSubDOJ = New System.Windows.Forms.ToolStripButton()
        Me.tbpSMSFormatSettingsMthd2 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkSelectedContents = New System.Windows.Forms.CheckedListBox()
        Me.chkContents = New System.Windows.Forms.CheckedListBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnAddContents = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblOffPhNo = New System.Windows.Forms.Label()
        Me.txtFormat8 = New System.Windows.Forms.TextBox()
        Me.txtFormat7 = New System.Windows.Forms.TextBox()
        Me.txtFormat6 = New System.Windows.Forms.TextBox()
        Me.txtFormat5 = New System.Windows.Forms.TextBox()
        Me.txtFormat4 = New System.Windows.Forms.TextBox()
        Me.txtFormat3 = New System.Windows.Forms.TextBox()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnRemoveContents = New System.Windows.Forms.Button()
        Me.txtFormat2 = New System.Windows.Forms.TextBox()
        Me.txtFormat1 = New System.Windows.Forms.TextBox()
        Me.btnSavFormat1 = New System.Windows.Forms.Button()
        Me.btnDeleteFormat1 = New System.Windows.Forms.Button()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tlSubInfm1 = New System.Windows.Forms.ToolStripButton()
        Me.tbSMSFormat.SuspendLayout()
        Me.tbpSMSFormatSettingsMthd1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tlContents.SuspendLayout()
        Me.tbpSMSFormatSettingsMthd2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbSMSFormat
        '
        Me.tbSMSFormat.Controls.Add(Me.tbpSMSFormatSettingsMthd1)
        Me.tbSMSFormat.Controls.Add(Me.tbpSMSFormatSettingsMthd2)
        Me.tbSMSFormat.Location = New System.Drawing.Point(4, 46)
        Me.tbSMSFormat.Name = "tbSMSFormat"
        Me.tbSMSFormat.SelectedIndex = 0
        Me.tbSMSFormat.Size = New System.Drawing.Size(557, 472)
        Me.tbSMSFormat.TabIndex = 3
        '
        'tbpSMSFormatSettingsMthd1
        '
        Me.tbpSMSFormatSettingsMthd1.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tbpSMSFormatSettingsMthd1.Controls.Add(Me.GroupBox1)
        Me.tbpSMSFormatSettingsMthd1.Location = New System.Drawing.Point(4, 22)
        Me.tbpSMSFormatSettingsMthd1.Name = "tbpSMSFormatSettingsMthd1"
        Me.tbpSMSFormatSettingsMthd1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSMSFormatSettingsMthd1.Size = New System.Drawing.Size(549, 446)
        Me.tbpSMSFormatSettingsMthd1.TabIndex = 1
        Me.tbpSMSFormatSettingsMthd1.Text = "METHOD 1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.txtCommonFormat)
        Me.GroupBox1.Controls.Add(Me.tlContents)
        Me.GroupBox1.Location = New System.Drawing.Point(0, -22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(567, 472)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtCommonFormat
        '
        Me.txtCommonFormat.Location = New System.Drawing.Point(137, 29)
        Me.txtCommonFormat.MaxLength = 1000
        Me.txtCommonFormat.Multiline = True
        Me.txtCommonFormat.Name = "txtCommonFormat"
        Me.txtCommonFormat.Size = New System.Drawing.Size(390, 433)
        Me.txtCommonFormat.TabIndex = 1
        '
        'tlContents
        '
        Me.tlContents.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlContents.Dock = System.Windows.Forms.DockStyle.Left
        Me.tlContents.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlSubMembershipNo, Me.tlSubSalutaion, Me.tlSubName, Me.tlSubAddressPermanent, Me.tlsubPresentAddress, Me.tlSubArea, Me.tlSubDistrict, Me.tlsubDOB, Me.tlSubOffAddress, Me.tlSubDesignation, Me.tlSubQualification, Me.tlSubBloodGrp, Me.tlSubMobNo, Me.tlSubPhNo, Me.tlsubOffPhNo, Me.tlSubReligion, Me.tlSubCaste, Me.tlSubEmail, Me.tlSubOccupation, Me.tlSubMemberType, Me.tlSubInfm1, Me.tlSubInfm2, Me.tlSubInfm4, Me.tlSubInfm5, Me.tlSubInfm6, Me.tlSubDOJ})
        Me.tlContents.Location = New System.Drawing.Point(3, 16)
        Me.tlContents.Name = "tlContents"
        Me.tlContents.Size = New System.Drawing.Size(131, 453)
        Me.tlContents.TabIndex = 0
        Me.tlContents.Text = "ToolStrip1"
        '
        'tlSubMembershipNo
        '
        Me.tlSubMembershipNo.Image = CType(resources.GetObject("tlSubMembershipNo.Image"), System.Drawing.Image)
        Me.tlSubMembershipNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubMembershipNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubMembershipNo.Name = "tlSubMembershipNo"
        Me.tlSubMembershipNo.Size = New System.Drawing.Size(128, 20)
        Me.tlSubMembershipNo.Text = "Membership No."
        Me.tlSubMembershipNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubSalutaion
        '
        Me.tlSubSalutaion.Image = CType(resources.GetObject("tlSubSalutaion.Image"), System.Drawing.Image)
        Me.tlSubSalutaion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubSalutaion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubSalutaion.Name = "tlSubSalutaion"
        Me.tlSubSalutaion.Size = New System.Drawing.Size(128, 20)
        Me.tlSubSalutaion.Text = "Salutation"
        Me.tlSubSalutaion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubName
        '
        Me.tlSubName.Image = CType(resources.GetObject("tlSubName.Image"), System.Drawing.Image)
        Me.tlSubName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubName.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubName.Name = "tlSubName"
        Me.tlSubName.Size = New System.Drawing.Size(128, 20)
        Me.tlSubName.Text = "Name"
        Me.tlSubName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubAddressPermanent
        '
        Me.tlSubAddressPermanent.Image = CType(resources.GetObject("tlSubAddressPermanent.Image"), System.Drawing.Image)
        Me.tlSubAddressPermanent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubAddressPermanent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubAddressPermanent.Name = "tlSubAddressPermanent"
        Me.tlSubAddressPermanent.Size = New System.Drawing.Size(128, 20)
        Me.tlSubAddressPermanent.Text = "Permanent Address"
        Me.tlSubAddressPermanent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlsubPresentAddress
        '
        Me.tlsubPresentAddress.Image = CType(resources.GetObject("tlsubPresentAddress.Image"), System.Drawing.Image)
        Me.tlsubPresentAddress.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlsubPresentAddress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsubPresentAddress.Name = "tlsubPresentAddress"
        Me.tlsubPresentAddress.Size = New System.Drawing.Size(128, 20)
        Me.tlsubPresentAddress.Text = "Present Address"
        Me.tlsubPresentAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubArea
        '
        Me.tlSubArea.Image = CType(resources.GetObject("tlSubArea.Image"), System.Drawing.Image)
        Me.tlSubArea.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubArea.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubArea.Name = "tlSubArea"
        Me.tlSubArea.Size = New System.Drawing.Size(128, 20)
        Me.tlSubArea.Text = "Area"
        Me.tlSubArea.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubDistrict
        '
        Me.tlSubDistrict.Image = CType(resources.GetObject("tlSubDistrict.Image"), System.Drawing.Image)
        Me.tlSubDistrict.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubDistrict.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubDistrict.Name = "tlSubDistrict"
        Me.tlSubDistrict.Size = New System.Drawing.Size(128, 20)
        Me.tlSubDistrict.Text = "District"
        Me.tlSubDistrict.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlsubDOB
        '
        Me.tlsubDOB.Image = CType(resources.GetObject("tlsubDOB.Image"), System.Drawing.Image)
        Me.tlsubDOB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlsubDOB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsubDOB.Name = "tlsubDOB"
        Me.tlsubDOB.Size = New System.Drawing.Size(128, 20)
        Me.tlsubDOB.Text = "DOB"
        Me.tlsubDOB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubOffAddress
        '
        Me.tlSubOffAddress.Image = CType(resources.GetObject("tlSubOffAddress.Image"), System.Drawing.Image)
        Me.tlSubOffAddress.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubOffAddress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubOffAddress.Name = "tlSubOffAddress"
        Me.tlSubOffAddress.Size = New System.Drawing.Size(128, 20)
        Me.tlSubOffAddress.Text = "Off. Address"
        Me.tlSubOffAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubDesignation
        '
        Me.tlSubDesignation.Image = CType(resources.GetObject("tlSubDesignation.Image"), System.Drawing.Image)
        Me.tlSubDesignation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubDesignation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubDesignation.Name = "tlSubDesignation"
        Me.tlSubDesignation.Size = New System.Drawing.Size(128, 20)
        Me.tlSubDesignation.Text = "Designation"
        Me.tlSubDesignation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubQualification
        '
        Me.tlSubQualification.Image = CType(resources.GetObject("tlSubQualification.Image"), System.Drawing.Image)
        Me.tlSubQualification.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubQualification.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubQualification.Name = "tlSubQualification"
        Me.tlSubQualification.Size = New System.Drawing.Size(128, 20)
        Me.tlSubQualification.Text = "Qualification"
        Me.tlSubQualification.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubBloodGrp
        '
        Me.tlSubBloodGrp.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubBloodGrp.Image = CType(resources.GetObject("tlSubBloodGrp.Image"), System.Drawing.Image)
        Me.tlSubBloodGrp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubBloodGrp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubBloodGrp.Name = "tlSubBloodGrp"
        Me.tlSubBloodGrp.Size = New System.Drawing.Size(128, 20)
        Me.tlSubBloodGrp.Text = "Blood Group"
        Me.tlSubBloodGrp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubMobNo
        '
        Me.tlSubMobNo.Image = CType(resources.GetObject("tlSubMobNo.Image"), System.Drawing.Image)
        Me.tlSubMobNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubMobNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubMobNo.Name = "tlSubMobNo"
        Me.tlSubMobNo.Size = New System.Drawing.Size(128, 20)
        Me.tlSubMobNo.Text = "Mobile No."
        Me.tlSubMobNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubPhNo
        '
        Me.tlSubPhNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubPhNo.Image = CType(resources.GetObject("tlSubPhNo.Image"), System.Drawing.Image)
        Me.tlSubPhNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubPhNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubPhNo.Name = "tlSubPhNo"
        Me.tlSubPhNo.Size = New System.Drawing.Size(128, 20)
        Me.tlSubPhNo.Text = "Phone No."
        Me.tlSubPhNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlsubOffPhNo
        '
        Me.tlsubOffPhNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlsubOffPhNo.Image = CType(resources.GetObject("tlsubOffPhNo.Image"), System.Drawing.Image)
        Me.tlsubOffPhNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlsubOffPhNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsubOffPhNo.Name = "tlsubOffPhNo"
        Me.tlsubOffPhNo.Size = New System.Drawing.Size(128, 20)
        Me.tlsubOffPhNo.Text = "Off. Phone No."
        Me.tlsubOffPhNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubReligion
        '
        Me.tlSubReligion.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubReligion.Image = CType(resources.GetObject("tlSubReligion.Image"), System.Drawing.Image)
        Me.tlSubReligion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubReligion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubReligion.Name = "tlSubReligion"
        Me.tlSubReligion.Size = New System.Drawing.Size(128, 20)
        Me.tlSubReligion.Text = "Religion"
        Me.tlSubReligion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubCaste
        '
        Me.tlSubCaste.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubCaste.Image = CType(resources.GetObject("tlSubCaste.Image"), System.Drawing.Image)
        Me.tlSubCaste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubCaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubCaste.Name = "tlSubCaste"
        Me.tlSubCaste.Size = New System.Drawing.Size(128, 20)
        Me.tlSubCaste.Text = "Caste"
        Me.tlSubCaste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubEmail
        '
        Me.tlSubEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubEmail.Image = CType(resources.GetObject("tlSubEmail.Image"), System.Drawing.Image)
        Me.tlSubEmail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubEmail.Name = "tlSubEmail"
        Me.tlSubEmail.Size = New System.Drawing.Size(128, 20)
        Me.tlSubEmail.Text = "E-mail"
        Me.tlSubEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubOccupation
        '
        Me.tlSubOccupation.Image = CType(resources.GetObject("tlSubOccupation.Image"), System.Drawing.Image)
        Me.tlSubOccupation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubOccupation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubOccupation.Name = "tlSubOccupation"
        Me.tlSubOccupation.Size = New System.Drawing.Size(89, 20)
        Me.tlSubOccupation.Text = "Occupation"
        Me.tlSubOccupation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubMemberType
        '
        Me.tlSubMemberType.Image = CType(resources.GetObject("tlSubMemberType.Image"), System.Drawing.Image)
        Me.tlSubMemberType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubMemberType.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubMemberType.Name = "tlSubMemberType"
        Me.tlSubMemberType.Size = New System.Drawing.Size(100, 20)
        Me.tlSubMemberType.Text = "Member Type"
        Me.tlSubMemberType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubInfm2
        '
        Me.tlSubInfm2.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubInfm2.Image = CType(resources.GetObject("tlSubInfm2.Image"), System.Drawing.Image)
        Me.tlSubInfm2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubInfm2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubInfm2.Name = "tlSubInfm2"
        Me.tlSubInfm2.Size = New System.Drawing.Size(99, 20)
        Me.tlSubInfm2.Text = "Information 2"
        Me.tlSubInfm2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubInfm4
        '
        Me.tlSubInfm4.Image = CType(resources.GetObject("tlSubInfm4.Image"), System.Drawing.Image)
        Me.tlSubInfm4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubInfm4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubInfm4.Name = "tlSubInfm4"
        Me.tlSubInfm4.Size = New System.Drawing.Size(99, 20)
        Me.tlSubInfm4.Text = "Information 4"
        Me.tlSubInfm4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubInfm5
        '
        Me.tlSubInfm5.Image = CType(resources.GetObject("tlSubInfm5.Image"), System.Drawing.Image)
        Me.tlSubInfm5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubInfm5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubInfm5.Name = "tlSubInfm5"
        Me.tlSubInfm5.Size = New System.Drawing.Size(99, 20)
        Me.tlSubInfm5.Text = "Information 5"
        Me.tlSubInfm5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubInfm6
        '
        Me.tlSubInfm6.Image = CType(resources.GetObject("tlSubInfm6.Image"), System.Drawing.Image)
        Me.tlSubInfm6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubInfm6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubInfm6.Name = "tlSubInfm6"
        Me.tlSubInfm6.Size = New System.Drawing.Size(99, 20)
        Me.tlSubInfm6.Text = "Information 6"
        Me.tlSubInfm6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlSubDOJ
        '
        Me.tlSubDOJ.Image = CType(resources.GetObject("tlSubDOJ.Image"), System.Drawing.Image)
        Me.tlSubDOJ.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tlSubDOJ.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubDOJ.Name = "tlSubDOJ"
        Me.tlSubDOJ.Size = New System.Drawing.Size(106, 20)
        Me.tlSubDOJ.Text = "Date of Joining"
        Me.tlSubDOJ.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbpSMSFormatSettingsMthd2
        '
        Me.tbpSMSFormatSettingsMthd2.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label3)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.chkSelectedContents)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.chkContents)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.btnUp)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.btnAddContents)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label2)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label1)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label17)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label16)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label15)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label14)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label13)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label9)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.Label8)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.lblOffPhNo)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat8)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat7)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat6)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat5)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat4)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat3)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.btnDown)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.btnRemoveContents)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat2)
        Me.tbpSMSFormatSettingsMthd2.Controls.Add(Me.txtFormat1)
        Me.tbpSMSFormatSettingsMthd2.Location = New System.Drawing.Point(4, 22)
        Me.tbpSMSFormatSettingsMthd2.Name = "tbpSMSFormatSettingsMthd2"
        Me.tbpSMSFormatSettingsMthd2.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSMSFormatSettingsMthd2.Size = New System.Drawing.Size(549, 446)
        Me.tbpSMSFormatSettingsMthd2.TabIndex = 2
        Me.tbpSMSFormatSettingsMthd2.Text = "METHOD 2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(60, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 13)
        Me.Label3.TabIndex = 357
        Me.Label3.Text = "*"
        '
        'chkSelectedContents
        '
        Me.chkSelectedContents.CheckOnClick = True
        Me.chkSelectedContents.FormattingEnabled = True
        Me.chkSelectedContents.Location = New System.Drawing.Point(302, 257)
        Me.chkSelectedContents.Name = "chkSelectedContents"
        Me.chkSelectedContents.Size = New System.Drawing.Size(190, 184)
        Me.chkSelectedContents.TabIndex = 18
        '
        'chkContents
        '
        Me.chkContents.CheckOnClick = True
        Me.chkContents.FormattingEnabled = True
        Me.chkContents.Items.AddRange(New Object() {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7", "Membership No", "Salutation", "Name", "Permanent Address", "Present Address", "Area", "District", "DOB", "Off.Address", "Designation", "Qualification", "Blood Group", "Mobile No", "Phone No", "Off.Phone No", "Religion", "Caste", "Email", "Occupation", "Member Type", "Date of Joining"})
        Me.chkContents.Location = New System.Drawing.Point(58, 257)
        Me.chkContents.Name = "chkContents"
        Me.chkContents.Size = New System.Drawing.Size(190, 184)
        Me.chkContents.TabIndex = 16
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUp.Location = New System.Drawing.Point(495, 313)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(30, 28)
        Me.btnUp.TabIndex = 20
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
        Me.btnAddContents.Location = New System.Drawing.Point(259, 313)
        Me.btnAddContents.Name = "btnAddContents"
        Me.btnAddContents.Size = New System.Drawing.Size(30, 28)
        Me.btnAddContents.TabIndex = 17
        Me.btnAddContents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddContents.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(301, 237)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 16)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Selected Contents"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(58, 238)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Available Contents"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(5, 217)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 16)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Text 7"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(5, 194)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(44, 16)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Text 6"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(5, 171)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 16)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Text 5"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(5, 149)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 16)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Text 4"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(5, 128)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 16)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Text 3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(5, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 16)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Text 2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Content"
        '
        'lblOffPhNo
        '
        Me.lblOffPhNo.AutoSize = True
        Me.lblOffPhNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffPhNo.Location = New System.Drawing.Point(5, 12)
        Me.lblOffPhNo.Name = "lblOffPhNo"
        Me.lblOffPhNo.Size = New System.Drawing.Size(44, 16)
        Me.lblOffPhNo.TabIndex = 0
        Me.lblOffPhNo.Text = "Text 1"
        '
        'txtFormat8
        '
        Me.txtFormat8.Location = New System.Drawing.Point(75, 214)
        Me.txtFormat8.MaxLength = 100
        Me.txtFormat8.Name = "txtFormat8"
        Me.txtFormat8.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat8.TabIndex = 15
        '
        'txtFormat7
        '
        Me.txtFormat7.Location = New System.Drawing.Point(75, 192)
        Me.txtFormat7.MaxLength = 100
        Me.txtFormat7.Name = "txtFormat7"
        Me.txtFormat7.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat7.TabIndex = 13
        '
        'txtFormat6
        '
        Me.txtFormat6.Location = New System.Drawing.Point(75, 170)
        Me.txtFormat6.MaxLength = 100
        Me.txtFormat6.Name = "txtFormat6"
        Me.txtFormat6.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat6.TabIndex = 11
        '
        'txtFormat5
        '
        Me.txtFormat5.Location = New System.Drawing.Point(75, 148)
        Me.txtFormat5.MaxLength = 100
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat5.TabIndex = 9
        '
        'txtFormat4
        '
        Me.txtFormat4.Location = New System.Drawing.Point(75, 126)
        Me.txtFormat4.MaxLength = 100
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat4.TabIndex = 7
        '
        'txtFormat3
        '
        Me.txtFormat3.Location = New System.Drawing.Point(75, 104)
        Me.txtFormat3.MaxLength = 100
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat3.TabIndex = 5
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDown.Location = New System.Drawing.Point(495, 347)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(30, 28)
        Me.btnDown.TabIndex = 21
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
        Me.btnRemoveContents.Location = New System.Drawing.Point(259, 347)
        Me.btnRemoveContents.Name = "btnRemoveContents"
        Me.btnRemoveContents.Size = New System.Drawing.Size(30, 28)
        Me.btnRemoveContents.TabIndex = 19
        Me.btnRemoveContents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveContents.UseVisualStyleBackColor = False
        '
        'txtFormat2
        '
        Me.txtFormat2.Location = New System.Drawing.Point(75, 32)
        Me.txtFormat2.MaxLength = 100
        Me.txtFormat2.Multiline = True
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(467, 70)
        Me.txtFormat2.TabIndex = 3
        '
        'txtFormat1
        '
        Me.txtFormat1.Location = New System.Drawing.Point(75, 10)
        Me.txtFormat1.MaxLength = 100
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(467, 20)
        Me.txtFormat1.TabIndex = 1
        '
        'btnSavFormat1
        '
        Me.btnSavFormat1.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSavFormat1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSavFormat1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSavFormat1.Image = CType(resources.GetObject("btnSavFormat1.Image"), System.Drawing.Image)
        Me.btnSavFormat1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSavFormat1.Location = New System.Drawing.Point(211, 524)
        Me.btnSavFormat1.Name = "btnSavFormat1"
        Me.btnSavFormat1.Size = New System.Drawing.Size(73, 35)
        Me.btnSavFormat1.TabIndex = 4
        Me.btnSavFormat1.Text = "&Save"
        Me.btnSavFormat1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSavFormat1.UseVisualStyleBackColor = False
        '
        'btnDeleteFormat1
        '
        Me.btnDeleteFormat1.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDeleteFormat1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteFormat1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDeleteFormat1.Image = CType(resources.GetObject("btnDeleteFormat1.Image"), System.Drawing.Image)
        Me.btnDeleteFormat1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteFormat1.Location = New System.Drawing.Point(287, 524)
        Me.btnDeleteFormat1.Name = "btnDeleteFormat1"
        Me.btnDeleteFormat1.Size = New System.Drawing.Size(83, 35)
        Me.btnDeleteFormat1.TabIndex = 5
        Me.btnDeleteFormat1.Text = "&Delete"
        Me.btnDeleteFormat1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDeleteFormat1.UseVisualStyleBackColor = False
        '
        'cmbFormat
        '
        Me.cmbFormat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cmbFormat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(97, 16)
        Me.cmbFormat.MaxLength = 100
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(345, 21)
        Me.cmbFormat.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Format Name"
        '
        'btnPrev
        '
        Me.btnPrev.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrev.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Location = New System.Drawing.Point(445, 14)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(30, 25)
        Me.btnPrev.TabIndex = 1
        Me.btnPrev.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrev.UseVisualStyleBackColor = False
        '
        'btnNext
        '
        Me.btnNext.BackColor = System.Drawing.Color.GhostWhite
        Me.btnNext.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(475, 14)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 25)
        Me.btnNext.TabIndex = 2
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNext.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(373, 524)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 35)
        Me.btnRefresh.TabIndex = 6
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
        Me.btnClose.Location = New System.Drawing.Point(466, 524)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 35)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'tlSubInfm1
        '
        Me.tlSubInfm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(203, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tlSubInfm1.Image = CType(resources.GetObject("tlSubInfm1.Image"), System.Drawing.Image)
        Me.tlSubInfm1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tlSubInfm1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlSubInfm1.Name = "tlSubInfm1"
        Me.tlSubInfm1.Size = New System.Drawing.Size(99, 20)
        Me.tlSubInfm1.Text = "Information 1"
        Me.tlSubInfm1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FrmCustomFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(567, 563)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnSavFormat1)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.btnDeleteFormat1)
        Me.Controls.Add(Me.cmbFormat)
        Me.Controls.Add(Me.tbSMSFormat)
        Me.Controls.Add(Me.Label7)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "FrmCustomFormat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Custom Format"
        Me.tbSMSFormat.ResumeLayout(False)
        Me.tbpSMSFormatSettingsMthd1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tlContents.ResumeLayout(False)
        Me.tlContents.PerformLayout()
        Me.tbpSMSFormatSettingsMthd2.ResumeLayout(False)
        Me.tbpSMSFormatSettingsMthd2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbSMSFormat As System.Windows.Forms.TabControl
    Friend WithEvents tbpSMSFormatSettingsMthd1 As System.Windows.Forms.TabPage
    Friend WithEvents tbpSMSFormatSettingsMthd2 As System.Windows.Forms.TabPage
    Friend WithEvents chkSelectedContents As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkContents As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnSavFormat1 As System.Windows.Forms.Button
    Friend WithEvents btnDeleteFormat1 As System.Windows.Forms.Button
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnAddContents As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblOffPhNo As System.Windows.Forms.Label
    Friend WithEvents txtFormat8 As System.Windows.Forms.TextBox
    Friend WithEvents txtFormat7 As System.Windows.Forms.TextBox
    Friend WithEvents txtFormat6 As System.Windows.Forms.TextBox
    Friend WithEvents txtFormat5 As System.Windows.Forms.TextBox
    Friend WithEvents txtFormat4 As System.Windows.Forms.TextBox
    Friend WithEvents txtFormat3 As System.Windows.Forms.TextBox
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents btnRemoveContents As System.Windows.Forms.Button
    Friend WithEvents txtFormat2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFormat1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCommonFormat As System.Windows.Forms.TextBox
    Friend WithEvents tlContents As System.Windows.Forms.ToolStrip
    Friend WithEvents tlSubSalutaion As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubName As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubAddressPermanent As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubArea As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubDistrict As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsubDOB As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubOffAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubDesignation As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubQualification As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubBloodGrp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubInfm2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubMobNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubPhNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubEmail As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsubOffPhNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubReligion As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubCaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tlsubPresentAddress As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubOccupation As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubInfm4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubInfm5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubInfm6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubMemberType As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubDOJ As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubMembershipNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlSubInfm1 As System.Windows.Forms.ToolStripButton
End Class
