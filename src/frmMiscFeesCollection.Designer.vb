Partial Class frmMiscFeesCollection
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMiscFeesCollection))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtMemNo = New System.Windows.Forms.TextBox()
        Me.lblMembershipNo = New System.Windows.Forms.Label()
        Me.txtBillTime = New System.Windows.Forms.TextBox()
        Me.btnPopMember = New System.Windows.Forms.Button()
        Me.dtpBillDate = New System.Windows.Forms.DateTimePicker()
        Me.txtMemberName = New System.Windows.Forms.TextBox()
        Me.txtBillNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grpPaymentMode = New System.Windows.Forms.GroupBox()
        Me.btnBank = New System.Windows.Forms.Button()
        Me.btnUPI = New System.Windows.Forms.Button()
        Me.btnaddPnl = New System.Windows.Forms.Button()
        Me.rdbUPI = New System.Windows.Forms.RadioButton()
        Me.rdbBank = New System.Windows.Forms.RadioButton()
        Me.rbtnByCash = New System.Windows.Forms.RadioButton()
        Me.rbtnByCheque = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbFees = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAmount = New System.Windows.Forms.TextBox()
        Me.txtBillAmount = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtAmountPaid = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.gvFees = New GJGridView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnSMS = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grpFormatSettings = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tblFormatSettings = New System.Windows.Forms.ToolStripButton()
        Me.txtSMSPreview = New System.Windows.Forms.RichTextBox()
        Me.btnSmsTabRefresh = New System.Windows.Forms.Button()
        Me.gbFormatSettings = New System.Windows.Forms.GroupBox()
        Me.btnRefreshSMSFormat = New System.Windows.Forms.Button()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnDeleteSMSFormat = New System.Windows.Forms.Button()
        Me.btnSaveSMSFormat = New System.Windows.Forms.Button()
        Me.chkSelectedContents = New System.Windows.Forms.CheckedListBox()
        Me.chkContents = New System.Windows.Forms.CheckedListBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnAddContents = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnRemoveContents = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblOffPhNo = New System.Windows.Forms.Label()
        Me.txtFormat8 = New System.Windows.Forms.TextBox()
        Me.txtFormat7 = New System.Windows.Forms.TextBox()
        Me.txtFormat6 = New System.Windows.Forms.TextBox()
        Me.txtFormat5 = New System.Windows.Forms.TextBox()
        Me.txtFormat4 = New System.Windows.Forms.TextBox()
        Me.txtFormat3 = New System.Windows.Forms.TextBox()
        Me.txtFormat2 = New System.Windows.Forms.TextBox()
        Me.txtFormat1 = New System.Windows.Forms.TextBox()
        Me.ddlSMSFormat = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btnSendSMSCancel = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.lnkSMSBal = New System.Windows.Forms.LinkLabel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblSMSCount = New System.Windows.Forms.Label()
        Me.lblMsgLength = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ddlSendSMSFormat = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tbSendSMS = New System.Windows.Forms.TabControl()
        Me.grpCheque = New System.Windows.Forms.GroupBox()
        Me.cmbCollBank = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnPnlCancel = New System.Windows.Forms.Button()
        Me.txtChequeNo = New System.Windows.Forms.TextBox()
        Me.btnPnlOK = New System.Windows.Forms.Button()
        Me.txtChequeBank = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.dtpChqueDate = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grpBank = New System.Windows.Forms.GroupBox()
        Me.btnBankOk = New System.Windows.Forms.Button()
        Me.btnBankClose = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ddlBankcollected = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.grpUPI = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtUpiRemarks = New System.Windows.Forms.TextBox()
        Me.btnUpiOk = New System.Windows.Forms.Button()
        Me.btnUpiClose = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ddlUpiBank = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.grpPaymentMode.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.gvFees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpFormatSettings.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.gbFormatSettings.SuspendLayout()
        Me.tbSendSMS.SuspendLayout()
        Me.grpCheque.SuspendLayout()
        Me.grpBank.SuspendLayout()
        Me.grpUPI.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtMemNo)
        Me.GroupBox1.Controls.Add(Me.lblMembershipNo)
        Me.GroupBox1.Controls.Add(Me.txtBillTime)
        Me.GroupBox1.Controls.Add(Me.btnPopMember)
        Me.GroupBox1.Controls.Add(Me.dtpBillDate)
        Me.GroupBox1.Controls.Add(Me.txtMemberName)
        Me.GroupBox1.Controls.Add(Me.txtBillNo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.grpPaymentMode)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(706, 104)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtMemNo
        '
        Me.txtMemNo.Location = New System.Drawing.Point(119, 64)
        Me.txtMemNo.Name = "txtMemNo"
        Me.txtMemNo.Size = New System.Drawing.Size(159, 21)
        Me.txtMemNo.TabIndex = 3
        '
        'lblMembershipNo
        '
        Me.lblMembershipNo.AutoSize = True
        Me.lblMembershipNo.Location = New System.Drawing.Point(8, 66)
        Me.lblMembershipNo.Name = "lblMembershipNo"
        Me.lblMembershipNo.Size = New System.Drawing.Size(107, 16)
        Me.lblMembershipNo.TabIndex = 0
        Me.lblMembershipNo.Text = "Membership No."
        '
        'txtBillTime
        '
        Me.txtBillTime.Enabled = False
        Me.txtBillTime.Location = New System.Drawing.Point(558, 39)
        Me.txtBillTime.Name = "txtBillTime"
        Me.txtBillTime.Size = New System.Drawing.Size(125, 21)
        Me.txtBillTime.TabIndex = 5
        '
        'btnPopMember
        '
        Me.btnPopMember.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPopMember.Image = CType(resources.GetObject("btnPopMember.Image"), System.Drawing.Image)
        Me.btnPopMember.Location = New System.Drawing.Point(397, 36)
        Me.btnPopMember.Name = "btnPopMember"
        Me.btnPopMember.Size = New System.Drawing.Size(30, 27)
        Me.btnPopMember.TabIndex = 2
        Me.btnPopMember.UseVisualStyleBackColor = False
        '
        'dtpBillDate
        '
        Me.dtpBillDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpBillDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBillDate.Location = New System.Drawing.Point(558, 14)
        Me.dtpBillDate.Name = "dtpBillDate"
        Me.dtpBillDate.Size = New System.Drawing.Size(125, 21)
        Me.dtpBillDate.TabIndex = 4
        '
        'txtMemberName
        '
        Me.txtMemberName.Location = New System.Drawing.Point(119, 39)
        Me.txtMemberName.Name = "txtMemberName"
        Me.txtMemberName.Size = New System.Drawing.Size(276, 21)
        Me.txtMemberName.TabIndex = 1
        '
        'txtBillNo
        '
        Me.txtBillNo.Enabled = False
        Me.txtBillNo.Location = New System.Drawing.Point(119, 14)
        Me.txtBillNo.Name = "txtBillNo"
        Me.txtBillNo.Size = New System.Drawing.Size(92, 21)
        Me.txtBillNo.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(488, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Bill Time"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(488, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Bill Date"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Member"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bill No."
        '
        'grpPaymentMode
        '
        Me.grpPaymentMode.Controls.Add(Me.btnBank)
        Me.grpPaymentMode.Controls.Add(Me.btnUPI)
        Me.grpPaymentMode.Controls.Add(Me.btnaddPnl)
        Me.grpPaymentMode.Controls.Add(Me.rdbUPI)
        Me.grpPaymentMode.Controls.Add(Me.rdbBank)
        Me.grpPaymentMode.Controls.Add(Me.rbtnByCash)
        Me.grpPaymentMode.Controls.Add(Me.rbtnByCheque)
        Me.grpPaymentMode.Location = New System.Drawing.Point(288, 60)
        Me.grpPaymentMode.Name = "grpPaymentMode"
        Me.grpPaymentMode.Size = New System.Drawing.Size(394, 40)
        Me.grpPaymentMode.TabIndex = 19
        Me.grpPaymentMode.TabStop = False
        '
        'btnBank
        '
        Me.btnBank.BackColor = System.Drawing.Color.Transparent
        Me.btnBank.BackgroundImage = CType(resources.GetObject("btnBank.BackgroundImage"), System.Drawing.Image)
        Me.btnBank.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBank.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnBank.FlatAppearance.BorderSize = 0
        Me.btnBank.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnBank.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBank.ForeColor = System.Drawing.Color.White
        Me.btnBank.Location = New System.Drawing.Point(153, 14)
        Me.btnBank.Name = "btnBank"
        Me.btnBank.Size = New System.Drawing.Size(23, 21)
        Me.btnBank.TabIndex = 6
        Me.btnBank.Text = " "
        Me.btnBank.UseVisualStyleBackColor = False
        '
        'btnUPI
        '
        Me.btnUPI.BackColor = System.Drawing.Color.Transparent
        Me.btnUPI.BackgroundImage = CType(resources.GetObject("btnUPI.BackgroundImage"), System.Drawing.Image)
        Me.btnUPI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUPI.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnUPI.FlatAppearance.BorderSize = 0
        Me.btnUPI.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnUPI.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnUPI.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUPI.ForeColor = System.Drawing.Color.White
        Me.btnUPI.Location = New System.Drawing.Point(363, 14)
        Me.btnUPI.Name = "btnUPI"
        Me.btnUPI.Size = New System.Drawing.Size(23, 21)
        Me.btnUPI.TabIndex = 10
        Me.btnUPI.UseVisualStyleBackColor = False
        '
        'btnaddPnl
        '
        Me.btnaddPnl.BackColor = System.Drawing.Color.Transparent
        Me.btnaddPnl.BackgroundImage = CType(resources.GetObject("btnaddPnl.BackgroundImage"), System.Drawing.Image)
        Me.btnaddPnl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnaddPnl.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnaddPnl.FlatAppearance.BorderSize = 0
        Me.btnaddPnl.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnaddPnl.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnaddPnl.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnaddPnl.ForeColor = System.Drawing.Color.White
        Me.btnaddPnl.Location = New System.Drawing.Point(279, 12)
        Me.btnaddPnl.Name = "btnaddPnl"
        Me.btnaddPnl.Size = New System.Drawing.Size(27, 24)
        Me.btnaddPnl.TabIndex = 8
        Me.btnaddPnl.UseVisualStyleBackColor = False
        '
        'rdbUPI
        '
        Me.rdbUPI.AutoSize = True
        Me.rdbUPI.Location = New System.Drawing.Point(313, 15)
        Me.rdbUPI.Name = "rdbUPI"
        Me.rdbUPI.Size = New System.Drawing.Size(48, 20)
        Me.rdbUPI.TabIndex = 9
        Me.rdbUPI.TabStop = True
        Me.rdbUPI.Text = "UPI"
        Me.rdbUPI.UseVisualStyleBackColor = True
        '
        'rdbBank
        '
        Me.rdbBank.AutoSize = True
        Me.rdbBank.Location = New System.Drawing.Point(97, 15)
        Me.rdbBank.Name = "rdbBank"
        Me.rdbBank.Size = New System.Drawing.Size(57, 20)
        Me.rdbBank.TabIndex = 5
        Me.rdbBank.TabStop = True
        Me.rdbBank.Text = "Bank"
        Me.rdbBank.UseVisualStyleBackColor = True
        '
        'rbtnByCash
        '
        Me.rbtnByCash.AutoSize = True
        Me.rbtnByCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnByCash.Location = New System.Drawing.Point(22, 14)
        Me.rbtnByCash.Name = "rbtnByCash"
        Me.rbtnByCash.Size = New System.Drawing.Size(57, 20)
        Me.rbtnByCash.TabIndex = 4
        Me.rbtnByCash.TabStop = True
        Me.rbtnByCash.Text = "Cash"
        Me.rbtnByCash.UseVisualStyleBackColor = True
        '
        'rbtnByCheque
        '
        Me.rbtnByCheque.AutoSize = True
        Me.rbtnByCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtnByCheque.Location = New System.Drawing.Point(197, 15)
        Me.rbtnByCheque.Name = "rbtnByCheque"
        Me.rbtnByCheque.Size = New System.Drawing.Size(76, 20)
        Me.rbtnByCheque.TabIndex = 7
        Me.rbtnByCheque.TabStop = True
        Me.rbtnByCheque.Text = " Cheque"
        Me.rbtnByCheque.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(9, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Fees"
        '
        'cmbFees
        '
        Me.cmbFees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFees.FormattingEnabled = True
        Me.cmbFees.Location = New System.Drawing.Point(64, 18)
        Me.cmbFees.Name = "cmbFees"
        Me.cmbFees.Size = New System.Drawing.Size(295, 23)
        Me.cmbFees.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(407, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Amount"
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(470, 20)
        Me.txtAmount.MaxLength = 14
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(102, 21)
        Me.txtAmount.TabIndex = 1
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBillAmount
        '
        Me.txtBillAmount.Enabled = False
        Me.txtBillAmount.Location = New System.Drawing.Point(539, 278)
        Me.txtBillAmount.MaxLength = 14
        Me.txtBillAmount.Name = "txtBillAmount"
        Me.txtBillAmount.Size = New System.Drawing.Size(152, 21)
        Me.txtBillAmount.TabIndex = 5
        Me.txtBillAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(450, 281)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Total"
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Location = New System.Drawing.Point(539, 305)
        Me.txtAmountPaid.MaxLength = 14
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(152, 21)
        Me.txtAmountPaid.TabIndex = 6
        Me.txtAmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(450, 307)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Amount Paid"
        '
        'txtBalance
        '
        Me.txtBalance.Enabled = False
        Me.txtBalance.Location = New System.Drawing.Point(539, 331)
        Me.txtBalance.MaxLength = 14
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(152, 21)
        Me.txtBalance.TabIndex = 6
        Me.txtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(450, 334)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Balance"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCancel)
        Me.GroupBox2.Controls.Add(Me.cmbFees)
        Me.GroupBox2.Controls.Add(Me.gvFees)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtAmount)
        Me.GroupBox2.Controls.Add(Me.btnAdd)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtBillAmount)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtRemarks)
        Me.GroupBox2.Controls.Add(Me.txtAmountPaid)
        Me.GroupBox2.Controls.Add(Me.txtBalance)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 103)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(704, 371)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(79, 341)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(118, 26)
        Me.lblCancel.TabIndex = 324
        Me.lblCancel.Text = "Cancelled"
        '
        'gvFees
        '
        Me.gvFees.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.gvFees.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gvFees.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gvFees.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gvFees.Location = New System.Drawing.Point(7, 49)
        Me.gvFees.Name = "gvFees"
        Me.gvFees.Size = New System.Drawing.Size(686, 223)
        Me.gvFees.SupressDownKeyColumnIndex = -1
        Me.gvFees.TabIndex = 3
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.GhostWhite
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd.Location = New System.Drawing.Point(623, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(70, 29)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 281)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(76, 281)
        Me.txtRemarks.MaxLength = 500
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(342, 52)
        Me.txtRemarks.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnSMS)
        Me.GroupBox3.Controls.Add(Me.btnRefresh)
        Me.GroupBox3.Controls.Add(Me.btnEdit)
        Me.GroupBox3.Controls.Add(Me.btnClose)
        Me.GroupBox3.Controls.Add(Me.btnCancel)
        Me.GroupBox3.Controls.Add(Me.btnSave)
        Me.GroupBox3.Controls.Add(Me.btnPrint)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 473)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(705, 52)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'btnSMS
        '
        Me.btnSMS.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSMS.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSMS.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSMS.Image = CType(resources.GetObject("btnSMS.Image"), System.Drawing.Image)
        Me.btnSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSMS.Location = New System.Drawing.Point(65, 15)
        Me.btnSMS.Name = "btnSMS"
        Me.btnSMS.Size = New System.Drawing.Size(70, 28)
        Me.btnSMS.TabIndex = 0
        Me.btnSMS.Text = "S&MS"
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
        Me.btnRefresh.Location = New System.Drawing.Point(486, 15)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 29)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(316, 15)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(68, 29)
        Me.btnEdit.TabIndex = 3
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
        Me.btnClose.Location = New System.Drawing.Point(587, 15)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(77, 29)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(393, 15)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 28)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cance&l"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(145, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 28)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(232, 15)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 28)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.grpFormatSettings)
        Me.TabPage2.Controls.Add(Me.txtSMSPreview)
        Me.TabPage2.Controls.Add(Me.btnSmsTabRefresh)
        Me.TabPage2.Controls.Add(Me.gbFormatSettings)
        Me.TabPage2.Controls.Add(Me.btnSendSMSCancel)
        Me.TabPage2.Controls.Add(Me.btnSend)
        Me.TabPage2.Controls.Add(Me.lnkSMSBal)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.lblSMSCount)
        Me.TabPage2.Controls.Add(Me.lblMsgLength)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.ddlSendSMSFormat)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(541, 425)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "SEND SMS"
        '
        'grpFormatSettings
        '
        Me.grpFormatSettings.BackColor = System.Drawing.Color.White
        Me.grpFormatSettings.Controls.Add(Me.ToolStrip1)
        Me.grpFormatSettings.Location = New System.Drawing.Point(414, 16)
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
        Me.txtSMSPreview.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSMSPreview.Location = New System.Drawing.Point(110, 42)
        Me.txtSMSPreview.Name = "txtSMSPreview"
        Me.txtSMSPreview.ReadOnly = True
        Me.txtSMSPreview.Size = New System.Drawing.Size(389, 280)
        Me.txtSMSPreview.TabIndex = 4
        Me.txtSMSPreview.TabStop = False
        Me.txtSMSPreview.Text = ""
        '
        'btnSmsTabRefresh
        '
        Me.btnSmsTabRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSmsTabRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSmsTabRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSmsTabRefresh.Image = CType(resources.GetObject("btnSmsTabRefresh.Image"), System.Drawing.Image)
        Me.btnSmsTabRefresh.Location = New System.Drawing.Point(375, 12)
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
        Me.gbFormatSettings.Controls.Add(Me.Label18)
        Me.gbFormatSettings.Controls.Add(Me.Label19)
        Me.gbFormatSettings.Controls.Add(Me.Label20)
        Me.gbFormatSettings.Controls.Add(Me.Label21)
        Me.gbFormatSettings.Controls.Add(Me.Label22)
        Me.gbFormatSettings.Controls.Add(Me.Label23)
        Me.gbFormatSettings.Controls.Add(Me.Label31)
        Me.gbFormatSettings.Controls.Add(Me.Label32)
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
        Me.gbFormatSettings.Controls.Add(Me.Label33)
        Me.gbFormatSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gbFormatSettings.Location = New System.Drawing.Point(-2, -1)
        Me.gbFormatSettings.Name = "gbFormatSettings"
        Me.gbFormatSettings.Size = New System.Drawing.Size(532, 422)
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
        Me.btnRefreshSMSFormat.Location = New System.Drawing.Point(267, 377)
        Me.btnRefreshSMSFormat.Name = "btnRefreshSMSFormat"
        Me.btnRefreshSMSFormat.Size = New System.Drawing.Size(90, 35)
        Me.btnRefreshSMSFormat.TabIndex = 17
        Me.btnRefreshSMSFormat.Text = "&Refresh"
        Me.btnRefreshSMSFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefreshSMSFormat.UseVisualStyleBackColor = False
        '
        'btnBack
        '
        Me.btnBack.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnBack.Location = New System.Drawing.Point(366, 377)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 35)
        Me.btnBack.TabIndex = 18
        Me.btnBack.Text = "BACK"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnDeleteSMSFormat
        '
        Me.btnDeleteSMSFormat.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDeleteSMSFormat.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteSMSFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDeleteSMSFormat.Image = CType(resources.GetObject("btnDeleteSMSFormat.Image"), System.Drawing.Image)
        Me.btnDeleteSMSFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeleteSMSFormat.Location = New System.Drawing.Point(177, 377)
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
        Me.btnSaveSMSFormat.Location = New System.Drawing.Point(95, 377)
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
        Me.chkSelectedContents.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectedContents.FormattingEnabled = True
        Me.chkSelectedContents.Location = New System.Drawing.Point(295, 270)
        Me.chkSelectedContents.Name = "chkSelectedContents"
        Me.chkSelectedContents.Size = New System.Drawing.Size(190, 100)
        Me.chkSelectedContents.TabIndex = 11
        '
        'chkContents
        '
        Me.chkContents.CheckOnClick = True
        Me.chkContents.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkContents.FormattingEnabled = True
        Me.chkContents.Items.AddRange(New Object() {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7", "Bill No.", "Bill Date & Time", "Membership No.", "Name", "Information 4", "Information 5", "Information 6", "Amount"})
        Me.chkContents.Location = New System.Drawing.Point(47, 270)
        Me.chkContents.Name = "chkContents"
        Me.chkContents.Size = New System.Drawing.Size(190, 100)
        Me.chkContents.TabIndex = 9
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.GhostWhite
        Me.btnUp.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUp.Location = New System.Drawing.Point(491, 299)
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
        Me.btnAddContents.Location = New System.Drawing.Point(251, 299)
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
        Me.Label24.Location = New System.Drawing.Point(306, 251)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(117, 16)
        Me.Label24.TabIndex = 428
        Me.Label24.Text = "Selected Contents"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(47, 251)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(120, 16)
        Me.Label25.TabIndex = 427
        Me.Label25.Text = "Available Contents"
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDown.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDown.Location = New System.Drawing.Point(491, 333)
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
        Me.btnRemoveContents.Location = New System.Drawing.Point(251, 333)
        Me.btnRemoveContents.Name = "btnRemoveContents"
        Me.btnRemoveContents.Size = New System.Drawing.Size(30, 28)
        Me.btnRemoveContents.TabIndex = 12
        Me.btnRemoveContents.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveContents.UseVisualStyleBackColor = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(94, 24)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(12, 13)
        Me.Label18.TabIndex = 426
        Me.Label18.Text = "*"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(12, 230)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 16)
        Me.Label19.TabIndex = 424
        Me.Label19.Text = "Text 7"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(12, 208)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 16)
        Me.Label20.TabIndex = 422
        Me.Label20.Text = "Text 6"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(12, 186)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 16)
        Me.Label21.TabIndex = 420
        Me.Label21.Text = "Text 5"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(12, 164)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 16)
        Me.Label22.TabIndex = 418
        Me.Label22.Text = "Text 4"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(12, 142)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 16)
        Me.Label23.TabIndex = 416
        Me.Label23.Text = "Text 3"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Location = New System.Drawing.Point(12, 120)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 16)
        Me.Label31.TabIndex = 414
        Me.Label31.Text = "Text 2"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(12, 72)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 16)
        Me.Label32.TabIndex = 412
        Me.Label32.Text = "Content"
        '
        'lblOffPhNo
        '
        Me.lblOffPhNo.AutoSize = True
        Me.lblOffPhNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOffPhNo.ForeColor = System.Drawing.Color.Black
        Me.lblOffPhNo.Location = New System.Drawing.Point(12, 45)
        Me.lblOffPhNo.Name = "lblOffPhNo"
        Me.lblOffPhNo.Size = New System.Drawing.Size(44, 16)
        Me.lblOffPhNo.TabIndex = 410
        Me.lblOffPhNo.Text = "Text 1"
        '
        'txtFormat8
        '
        Me.txtFormat8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat8.Location = New System.Drawing.Point(110, 228)
        Me.txtFormat8.MaxLength = 100
        Me.txtFormat8.Name = "txtFormat8"
        Me.txtFormat8.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat8.TabIndex = 8
        '
        'txtFormat7
        '
        Me.txtFormat7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat7.Location = New System.Drawing.Point(110, 206)
        Me.txtFormat7.MaxLength = 100
        Me.txtFormat7.Name = "txtFormat7"
        Me.txtFormat7.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat7.TabIndex = 7
        '
        'txtFormat6
        '
        Me.txtFormat6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat6.Location = New System.Drawing.Point(110, 184)
        Me.txtFormat6.MaxLength = 100
        Me.txtFormat6.Name = "txtFormat6"
        Me.txtFormat6.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat6.TabIndex = 6
        '
        'txtFormat5
        '
        Me.txtFormat5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat5.Location = New System.Drawing.Point(110, 162)
        Me.txtFormat5.MaxLength = 100
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat5.TabIndex = 5
        '
        'txtFormat4
        '
        Me.txtFormat4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat4.Location = New System.Drawing.Point(110, 140)
        Me.txtFormat4.MaxLength = 100
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat4.TabIndex = 4
        '
        'txtFormat3
        '
        Me.txtFormat3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat3.Location = New System.Drawing.Point(110, 118)
        Me.txtFormat3.MaxLength = 100
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat3.TabIndex = 3
        '
        'txtFormat2
        '
        Me.txtFormat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat2.Location = New System.Drawing.Point(110, 65)
        Me.txtFormat2.MaxLength = 100
        Me.txtFormat2.Multiline = True
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(411, 52)
        Me.txtFormat2.TabIndex = 2
        '
        'txtFormat1
        '
        Me.txtFormat1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormat1.Location = New System.Drawing.Point(110, 43)
        Me.txtFormat1.MaxLength = 100
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat1.TabIndex = 1
        '
        'ddlSMSFormat
        '
        Me.ddlSMSFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlSMSFormat.ForeColor = System.Drawing.Color.Black
        Me.ddlSMSFormat.FormattingEnabled = True
        Me.ddlSMSFormat.Location = New System.Drawing.Point(109, 19)
        Me.ddlSMSFormat.MaxLength = 100
        Me.ddlSMSFormat.Name = "ddlSMSFormat"
        Me.ddlSMSFormat.Size = New System.Drawing.Size(301, 23)
        Me.ddlSMSFormat.TabIndex = 0
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(13, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(85, 16)
        Me.Label33.TabIndex = 408
        Me.Label33.Text = "SMS Format "
        '
        'btnSendSMSCancel
        '
        Me.btnSendSMSCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSendSMSCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendSMSCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSendSMSCancel.Image = CType(resources.GetObject("btnSendSMSCancel.Image"), System.Drawing.Image)
        Me.btnSendSMSCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSendSMSCancel.Location = New System.Drawing.Point(428, 375)
        Me.btnSendSMSCancel.Name = "btnSendSMSCancel"
        Me.btnSendSMSCancel.Size = New System.Drawing.Size(80, 35)
        Me.btnSendSMSCancel.TabIndex = 7
        Me.btnSendSMSCancel.Text = "Cance&l"
        Me.btnSendSMSCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSendSMSCancel.UseVisualStyleBackColor = False
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSend.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSend.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.Location = New System.Drawing.Point(347, 375)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 35)
        Me.btnSend.TabIndex = 6
        Me.btnSend.Text = "&Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'lnkSMSBal
        '
        Me.lnkSMSBal.AutoSize = True
        Me.lnkSMSBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSMSBal.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkSMSBal.Location = New System.Drawing.Point(14, 390)
        Me.lnkSMSBal.Name = "lnkSMSBal"
        Me.lnkSMSBal.Size = New System.Drawing.Size(146, 17)
        Me.lnkSMSBal.TabIndex = 5
        Me.lnkSMSBal.TabStop = True
        Me.lnkSMSBal.Text = "Show SMS Balance"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(107, 350)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(207, 16)
        Me.Label28.TabIndex = 379
        Me.Label28.Text = "Approx. SMS Count of 1 Message"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(107, 327)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(184, 16)
        Me.Label29.TabIndex = 377
        Me.Label29.Text = "Approx.  Length of 1 Message"
        '
        'lblSMSCount
        '
        Me.lblSMSCount.AutoSize = True
        Me.lblSMSCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSCount.ForeColor = System.Drawing.Color.Black
        Me.lblSMSCount.Location = New System.Drawing.Point(312, 354)
        Me.lblSMSCount.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblSMSCount.Name = "lblSMSCount"
        Me.lblSMSCount.Size = New System.Drawing.Size(40, 16)
        Me.lblSMSCount.TabIndex = 380
        Me.lblSMSCount.Text = "0"
        '
        'lblMsgLength
        '
        Me.lblMsgLength.AutoSize = True
        Me.lblMsgLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgLength.ForeColor = System.Drawing.Color.Black
        Me.lblMsgLength.Location = New System.Drawing.Point(312, 327)
        Me.lblMsgLength.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblMsgLength.Name = "lblMsgLength"
        Me.lblMsgLength.Size = New System.Drawing.Size(40, 16)
        Me.lblMsgLength.TabIndex = 378
        Me.lblMsgLength.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label27.Location = New System.Drawing.Point(14, 36)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 368
        Me.Label27.Text = "SMS Preview"
        '
        'ddlSendSMSFormat
        '
        Me.ddlSendSMSFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSendSMSFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlSendSMSFormat.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ddlSendSMSFormat.FormattingEnabled = True
        Me.ddlSendSMSFormat.Location = New System.Drawing.Point(110, 13)
        Me.ddlSendSMSFormat.MaxLength = 100
        Me.ddlSendSMSFormat.Name = "ddlSendSMSFormat"
        Me.ddlSendSMSFormat.Size = New System.Drawing.Size(256, 23)
        Me.ddlSendSMSFormat.TabIndex = 1
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label26.Location = New System.Drawing.Point(14, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "SMS Format "
        '
        'tbSendSMS
        '
        Me.tbSendSMS.Controls.Add(Me.TabPage2)
        Me.tbSendSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSendSMS.Location = New System.Drawing.Point(5, 66)
        Me.tbSendSMS.Name = "tbSendSMS"
        Me.tbSendSMS.SelectedIndex = 0
        Me.tbSendSMS.Size = New System.Drawing.Size(549, 453)
        Me.tbSendSMS.TabIndex = 0
        '
        'grpCheque
        '
        Me.grpCheque.Controls.Add(Me.cmbCollBank)
        Me.grpCheque.Controls.Add(Me.Label11)
        Me.grpCheque.Controls.Add(Me.btnPnlCancel)
        Me.grpCheque.Controls.Add(Me.txtChequeNo)
        Me.grpCheque.Controls.Add(Me.btnPnlOK)
        Me.grpCheque.Controls.Add(Me.txtChequeBank)
        Me.grpCheque.Controls.Add(Me.Label14)
        Me.grpCheque.Controls.Add(Me.Label17)
        Me.grpCheque.Controls.Add(Me.dtpChqueDate)
        Me.grpCheque.Controls.Add(Me.Label16)
        Me.grpCheque.Controls.Add(Me.Label13)
        Me.grpCheque.Controls.Add(Me.Label15)
        Me.grpCheque.Controls.Add(Me.Label12)
        Me.grpCheque.ForeColor = System.Drawing.Color.Maroon
        Me.grpCheque.Location = New System.Drawing.Point(291, 108)
        Me.grpCheque.Name = "grpCheque"
        Me.grpCheque.Size = New System.Drawing.Size(407, 157)
        Me.grpCheque.TabIndex = 27
        Me.grpCheque.TabStop = False
        Me.grpCheque.Text = "Cheque"
        '
        'cmbCollBank
        '
        Me.cmbCollBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCollBank.FormattingEnabled = True
        Me.cmbCollBank.Location = New System.Drawing.Point(145, 97)
        Me.cmbCollBank.Name = "cmbCollBank"
        Me.cmbCollBank.Size = New System.Drawing.Size(217, 23)
        Me.cmbCollBank.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(16, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Cheque No."
        '
        'btnPnlCancel
        '
        Me.btnPnlCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPnlCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPnlCancel.Image = CType(resources.GetObject("btnPnlCancel.Image"), System.Drawing.Image)
        Me.btnPnlCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPnlCancel.Location = New System.Drawing.Point(285, 124)
        Me.btnPnlCancel.Name = "btnPnlCancel"
        Me.btnPnlCancel.Size = New System.Drawing.Size(79, 29)
        Me.btnPnlCancel.TabIndex = 5
        Me.btnPnlCancel.Text = "C&lose"
        Me.btnPnlCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPnlCancel.UseVisualStyleBackColor = False
        '
        'txtChequeNo
        '
        Me.txtChequeNo.Location = New System.Drawing.Point(145, 20)
        Me.txtChequeNo.MaxLength = 30
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.Size = New System.Drawing.Size(151, 21)
        Me.txtChequeNo.TabIndex = 0
        '
        'btnPnlOK
        '
        Me.btnPnlOK.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPnlOK.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPnlOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPnlOK.Image = CType(resources.GetObject("btnPnlOK.Image"), System.Drawing.Image)
        Me.btnPnlOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPnlOK.Location = New System.Drawing.Point(220, 124)
        Me.btnPnlOK.Name = "btnPnlOK"
        Me.btnPnlOK.Size = New System.Drawing.Size(62, 29)
        Me.btnPnlOK.TabIndex = 4
        Me.btnPnlOK.Text = "&OK"
        Me.btnPnlOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPnlOK.UseVisualStyleBackColor = False
        '
        'txtChequeBank
        '
        Me.txtChequeBank.Location = New System.Drawing.Point(145, 72)
        Me.txtChequeBank.MaxLength = 30
        Me.txtChequeBank.Name = "txtChequeBank"
        Me.txtChequeBank.Size = New System.Drawing.Size(253, 21)
        Me.txtChequeBank.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(16, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Cheque Date"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(126, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(13, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "*"
        '
        'dtpChqueDate
        '
        Me.dtpChqueDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpChqueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChqueDate.Location = New System.Drawing.Point(145, 46)
        Me.dtpChqueDate.Name = "dtpChqueDate"
        Me.dtpChqueDate.Size = New System.Drawing.Size(125, 21)
        Me.dtpChqueDate.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Red
        Me.Label16.Location = New System.Drawing.Point(125, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(13, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "*"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(16, 74)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(89, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Cheque Bank"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(126, 100)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "*"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(16, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Collection Bank"
        '
        'grpBank
        '
        Me.grpBank.Controls.Add(Me.btnBankOk)
        Me.grpBank.Controls.Add(Me.btnBankClose)
        Me.grpBank.Controls.Add(Me.Label30)
        Me.grpBank.Controls.Add(Me.ddlBankcollected)
        Me.grpBank.Controls.Add(Me.Label34)
        Me.grpBank.ForeColor = System.Drawing.Color.Maroon
        Me.grpBank.Location = New System.Drawing.Point(291, 119)
        Me.grpBank.Name = "grpBank"
        Me.grpBank.Size = New System.Drawing.Size(351, 88)
        Me.grpBank.TabIndex = 28
        Me.grpBank.TabStop = False
        Me.grpBank.Text = "Bank"
        '
        'btnBankOk
        '
        Me.btnBankOk.BackColor = System.Drawing.Color.GhostWhite
        Me.btnBankOk.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBankOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnBankOk.Image = CType(resources.GetObject("btnBankOk.Image"), System.Drawing.Image)
        Me.btnBankOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBankOk.Location = New System.Drawing.Point(135, 53)
        Me.btnBankOk.Name = "btnBankOk"
        Me.btnBankOk.Size = New System.Drawing.Size(59, 30)
        Me.btnBankOk.TabIndex = 15
        Me.btnBankOk.Text = "OK"
        Me.btnBankOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBankOk.UseVisualStyleBackColor = False
        '
        'btnBankClose
        '
        Me.btnBankClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnBankClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnBankClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBankClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnBankClose.Image = CType(resources.GetObject("btnBankClose.Image"), System.Drawing.Image)
        Me.btnBankClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBankClose.Location = New System.Drawing.Point(199, 55)
        Me.btnBankClose.Name = "btnBankClose"
        Me.btnBankClose.Size = New System.Drawing.Size(75, 28)
        Me.btnBankClose.TabIndex = 16
        Me.btnBankClose.Text = "Close"
        Me.btnBankClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBankClose.UseVisualStyleBackColor = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Red
        Me.Label30.Location = New System.Drawing.Point(113, 27)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(14, 16)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "*"
        '
        'ddlBankcollected
        '
        Me.ddlBankcollected.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlBankcollected.FormattingEnabled = True
        Me.ddlBankcollected.Location = New System.Drawing.Point(133, 24)
        Me.ddlBankcollected.Name = "ddlBankcollected"
        Me.ddlBankcollected.Size = New System.Drawing.Size(207, 23)
        Me.ddlBankcollected.TabIndex = 14
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(10, 27)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(101, 16)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "Collection Bank"
        '
        'grpUPI
        '
        Me.grpUPI.Controls.Add(Me.Label35)
        Me.grpUPI.Controls.Add(Me.txtUpiRemarks)
        Me.grpUPI.Controls.Add(Me.btnUpiOk)
        Me.grpUPI.Controls.Add(Me.btnUpiClose)
        Me.grpUPI.Controls.Add(Me.Label36)
        Me.grpUPI.Controls.Add(Me.ddlUpiBank)
        Me.grpUPI.Controls.Add(Me.Label37)
        Me.grpUPI.ForeColor = System.Drawing.Color.Maroon
        Me.grpUPI.Location = New System.Drawing.Point(292, 109)
        Me.grpUPI.Name = "grpUPI"
        Me.grpUPI.Size = New System.Drawing.Size(349, 115)
        Me.grpUPI.TabIndex = 29
        Me.grpUPI.TabStop = False
        Me.grpUPI.Text = "UPI"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(10, 53)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(112, 16)
        Me.Label35.TabIndex = 17
        Me.Label35.Text = "UPI ID/Mobile No"
        '
        'txtUpiRemarks
        '
        Me.txtUpiRemarks.Location = New System.Drawing.Point(133, 50)
        Me.txtUpiRemarks.MaxLength = 25
        Me.txtUpiRemarks.Name = "txtUpiRemarks"
        Me.txtUpiRemarks.Size = New System.Drawing.Size(204, 21)
        Me.txtUpiRemarks.TabIndex = 18
        '
        'btnUpiOk
        '
        Me.btnUpiOk.BackColor = System.Drawing.Color.GhostWhite
        Me.btnUpiOk.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpiOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnUpiOk.Image = CType(resources.GetObject("btnUpiOk.Image"), System.Drawing.Image)
        Me.btnUpiOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpiOk.Location = New System.Drawing.Point(135, 77)
        Me.btnUpiOk.Name = "btnUpiOk"
        Me.btnUpiOk.Size = New System.Drawing.Size(59, 30)
        Me.btnUpiOk.TabIndex = 15
        Me.btnUpiOk.Text = "OK"
        Me.btnUpiOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpiOk.UseVisualStyleBackColor = False
        '
        'btnUpiClose
        '
        Me.btnUpiClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnUpiClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnUpiClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpiClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnUpiClose.Image = CType(resources.GetObject("btnUpiClose.Image"), System.Drawing.Image)
        Me.btnUpiClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpiClose.Location = New System.Drawing.Point(199, 79)
        Me.btnUpiClose.Name = "btnUpiClose"
        Me.btnUpiClose.Size = New System.Drawing.Size(75, 28)
        Me.btnUpiClose.TabIndex = 16
        Me.btnUpiClose.Text = "Close"
        Me.btnUpiClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnUpiClose.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(113, 27)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(14, 16)
        Me.Label36.TabIndex = 13
        Me.Label36.Text = "*"
        '
        'ddlUpiBank
        '
        Me.ddlUpiBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlUpiBank.FormattingEnabled = True
        Me.ddlUpiBank.Location = New System.Drawing.Point(133, 24)
        Me.ddlUpiBank.Name = "ddlUpiBank"
        Me.ddlUpiBank.Size = New System.Drawing.Size(207, 23)
        Me.ddlUpiBank.TabIndex = 14
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(10, 27)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(101, 16)
        Me.Label37.TabIndex = 12
        Me.Label37.Text = "Collection Bank"
        '
        'frmMiscFeesCollection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(716, 533)
        Me.Controls.Add(Me.grpUPI)
        Me.Controls.Add(Me.grpBank)
        Me.Controls.Add(Me.grpCheque)
        Me.Controls.Add(Me.tbSendSMS)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMiscFeesCollection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMiscFeesCollection"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpPaymentMode.ResumeLayout(False)
        Me.grpPaymentMode.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.gvFees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpFormatSettings.ResumeLayout(False)
        Me.grpFormatSettings.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbFormatSettings.ResumeLayout(False)
        Me.gbFormatSettings.PerformLayout()
        Me.tbSendSMS.ResumeLayout(False)
        Me.grpCheque.ResumeLayout(False)
        Me.grpCheque.PerformLayout()
        Me.grpBank.ResumeLayout(False)
        Me.grpBank.PerformLayout()
        Me.grpUPI.ResumeLayout(False)
        Me.grpUPI.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
