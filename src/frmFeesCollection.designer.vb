Partial Class frmFeesCollection
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeesCollection))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFeesCategory = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtMembershipNo = New System.Windows.Forms.TextBox()
        Me.btnPopMember = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.lblName = New System.Windows.Forms.Label()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtBillNo = New System.Windows.Forms.TextBox()
        Me.lblBillno = New System.Windows.Forms.Label()
        Me.grpPaymentMode = New System.Windows.Forms.GroupBox()
        Me.btnBank = New System.Windows.Forms.Button()
        Me.btnUPI = New System.Windows.Forms.Button()
        Me.rdbUPI = New System.Windows.Forms.RadioButton()
        Me.rdbBank = New System.Windows.Forms.RadioButton()
        Me.rdbCheque = New System.Windows.Forms.RadioButton()
        Me.rdbCash = New System.Windows.Forms.RadioButton()
        Me.btnCheque = New System.Windows.Forms.Button()
        Me.dgvFeesCollection = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFine = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDiscount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNetAmount = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSMS = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.lblAmtPaid = New System.Windows.Forms.Label()
        Me.txtAmountPaid = New System.Windows.Forms.TextBox()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.txtBalanceAmount = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.tbSendSMS = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.grpFormatSettings = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tblFormatSettings = New System.Windows.Forms.ToolStripButton()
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
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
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
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSMSPreview = New System.Windows.Forms.RichTextBox()
        Me.btnSmsTabRefresh = New System.Windows.Forms.Button()
        Me.brnSendSMSCancel = New System.Windows.Forms.Button()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblSMSCount = New System.Windows.Forms.Label()
        Me.lblMsgLength = New System.Windows.Forms.Label()
        Me.lnkSMSBal = New System.Windows.Forms.LinkLabel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ddlSendSMSFormat = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.rbtEmail = New System.Windows.Forms.RadioButton()
        Me.rbtSMS = New System.Windows.Forms.RadioButton()
        Me.grpBank = New System.Windows.Forms.GroupBox()
        Me.btnBankOk = New System.Windows.Forms.Button()
        Me.btnBankClose = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ddlBankcollected = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.grpCheque = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnChequeClose = New System.Windows.Forms.Button()
        Me.dtpChequeDate = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ddlBank = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtChequeBank = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtChequeNo = New System.Windows.Forms.TextBox()
        Me.lblChe = New System.Windows.Forms.Label()
        Me.grpUPI = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtUpiRemarks = New System.Windows.Forms.TextBox()
        Me.btnUpiOk = New System.Windows.Forms.Button()
        Me.btnUpiClose = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ddlUpiBank = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.grpPaymentMode.SuspendLayout()
        CType(Me.dgvFeesCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.tbSendSMS.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpFormatSettings.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.gbFormatSettings.SuspendLayout()
        Me.grpBank.SuspendLayout()
        Me.grpCheque.SuspendLayout()
        Me.grpUPI.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFeesCategory)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtMembershipNo)
        Me.GroupBox1.Controls.Add(Me.btnPopMember)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.lblName)
        Me.GroupBox1.Controls.Add(Me.txtTime)
        Me.GroupBox1.Controls.Add(Me.lblTime)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Controls.Add(Me.lblDate)
        Me.GroupBox1.Controls.Add(Me.txtBillNo)
        Me.GroupBox1.Controls.Add(Me.lblBillno)
        Me.GroupBox1.Controls.Add(Me.grpPaymentMode)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(740, 135)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtFeesCategory
        '
        Me.txtFeesCategory.Location = New System.Drawing.Point(397, 71)
        Me.txtFeesCategory.Name = "txtFeesCategory"
        Me.txtFeesCategory.ReadOnly = True
        Me.txtFeesCategory.Size = New System.Drawing.Size(153, 21)
        Me.txtFeesCategory.TabIndex = 5
        Me.txtFeesCategory.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(290, 72)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(97, 16)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Fees Category"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(107, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 16)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "*"
        '
        'txtMembershipNo
        '
        Me.txtMembershipNo.Location = New System.Drawing.Point(123, 69)
        Me.txtMembershipNo.Name = "txtMembershipNo"
        Me.txtMembershipNo.ReadOnly = True
        Me.txtMembershipNo.Size = New System.Drawing.Size(153, 21)
        Me.txtMembershipNo.TabIndex = 4
        Me.txtMembershipNo.TabStop = False
        '
        'btnPopMember
        '
        Me.btnPopMember.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPopMember.Image = CType(resources.GetObject("btnPopMember.Image"), System.Drawing.Image)
        Me.btnPopMember.Location = New System.Drawing.Point(388, 42)
        Me.btnPopMember.Name = "btnPopMember"
        Me.btnPopMember.Size = New System.Drawing.Size(26, 23)
        Me.btnPopMember.TabIndex = 4
        Me.btnPopMember.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Membership No."
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(123, 43)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(259, 21)
        Me.txtName.TabIndex = 2
        Me.txtName.TabStop = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 45)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 2
        Me.lblName.Text = "Name"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(604, 43)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(98, 21)
        Me.txtTime.TabIndex = 3
        Me.txtTime.TabStop = False
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(558, 45)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(39, 16)
        Me.lblTime.TabIndex = 12
        Me.lblTime.Text = "Time"
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(604, 14)
        Me.dtpDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDate.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(129, 23)
        Me.dtpDate.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(558, 18)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(37, 16)
        Me.lblDate.TabIndex = 10
        Me.lblDate.Text = "Date"
        '
        'txtBillNo
        '
        Me.txtBillNo.Location = New System.Drawing.Point(123, 16)
        Me.txtBillNo.MaxLength = 20
        Me.txtBillNo.Name = "txtBillNo"
        Me.txtBillNo.ReadOnly = True
        Me.txtBillNo.Size = New System.Drawing.Size(91, 21)
        Me.txtBillNo.TabIndex = 0
        Me.txtBillNo.TabStop = False
        '
        'lblBillno
        '
        Me.lblBillno.AutoSize = True
        Me.lblBillno.Location = New System.Drawing.Point(6, 18)
        Me.lblBillno.Name = "lblBillno"
        Me.lblBillno.Size = New System.Drawing.Size(47, 16)
        Me.lblBillno.TabIndex = 0
        Me.lblBillno.Text = "Bill No"
        '
        'grpPaymentMode
        '
        Me.grpPaymentMode.Controls.Add(Me.btnBank)
        Me.grpPaymentMode.Controls.Add(Me.btnUPI)
        Me.grpPaymentMode.Controls.Add(Me.rdbUPI)
        Me.grpPaymentMode.Controls.Add(Me.rdbBank)
        Me.grpPaymentMode.Controls.Add(Me.rdbCheque)
        Me.grpPaymentMode.Controls.Add(Me.rdbCash)
        Me.grpPaymentMode.Controls.Add(Me.btnCheque)
        Me.grpPaymentMode.Location = New System.Drawing.Point(123, 88)
        Me.grpPaymentMode.Name = "grpPaymentMode"
        Me.grpPaymentMode.Size = New System.Drawing.Size(425, 38)
        Me.grpPaymentMode.TabIndex = 17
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
        Me.btnBank.Location = New System.Drawing.Point(158, 14)
        Me.btnBank.Name = "btnBank"
        Me.btnBank.Size = New System.Drawing.Size(23, 21)
        Me.btnBank.TabIndex = 20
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
        Me.btnUPI.Location = New System.Drawing.Point(374, 14)
        Me.btnUPI.Name = "btnUPI"
        Me.btnUPI.Size = New System.Drawing.Size(23, 21)
        Me.btnUPI.TabIndex = 19
        Me.btnUPI.UseVisualStyleBackColor = False
        '
        'rdbUPI
        '
        Me.rdbUPI.AutoSize = True
        Me.rdbUPI.Location = New System.Drawing.Point(324, 15)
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
        Me.rdbBank.Location = New System.Drawing.Point(100, 15)
        Me.rdbBank.Name = "rdbBank"
        Me.rdbBank.Size = New System.Drawing.Size(57, 20)
        Me.rdbBank.TabIndex = 7
        Me.rdbBank.TabStop = True
        Me.rdbBank.Text = "Bank"
        Me.rdbBank.UseVisualStyleBackColor = True
        '
        'rdbCheque
        '
        Me.rdbCheque.AutoSize = True
        Me.rdbCheque.Location = New System.Drawing.Point(205, 15)
        Me.rdbCheque.Name = "rdbCheque"
        Me.rdbCheque.Size = New System.Drawing.Size(73, 20)
        Me.rdbCheque.TabIndex = 8
        Me.rdbCheque.TabStop = True
        Me.rdbCheque.Text = "Cheque"
        Me.rdbCheque.UseVisualStyleBackColor = True
        '
        'rdbCash
        '
        Me.rdbCash.AutoSize = True
        Me.rdbCash.Location = New System.Drawing.Point(10, 15)
        Me.rdbCash.Name = "rdbCash"
        Me.rdbCash.Size = New System.Drawing.Size(57, 20)
        Me.rdbCash.TabIndex = 6
        Me.rdbCash.TabStop = True
        Me.rdbCash.Text = "Cash"
        Me.rdbCash.UseVisualStyleBackColor = True
        '
        'btnCheque
        '
        Me.btnCheque.BackColor = System.Drawing.Color.Transparent
        Me.btnCheque.BackgroundImage = CType(resources.GetObject("btnCheque.BackgroundImage"), System.Drawing.Image)
        Me.btnCheque.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCheque.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnCheque.FlatAppearance.BorderSize = 0
        Me.btnCheque.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnCheque.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheque.ForeColor = System.Drawing.Color.White
        Me.btnCheque.Location = New System.Drawing.Point(285, 14)
        Me.btnCheque.Name = "btnCheque"
        Me.btnCheque.Size = New System.Drawing.Size(23, 21)
        Me.btnCheque.TabIndex = 16
        Me.btnCheque.UseVisualStyleBackColor = False
        '
        'dgvFeesCollection
        '
        Me.dgvFeesCollection.AllowUserToAddRows = False
        Me.dgvFeesCollection.AllowUserToDeleteRows = False
        Me.dgvFeesCollection.AllowUserToResizeColumns = False
        Me.dgvFeesCollection.AllowUserToResizeRows = False
        Me.dgvFeesCollection.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dgvFeesCollection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFeesCollection.Location = New System.Drawing.Point(4, 147)
        Me.dgvFeesCollection.MultiSelect = False
        Me.dgvFeesCollection.Name = "dgvFeesCollection"
        Me.dgvFeesCollection.RowHeadersVisible = False
        Me.dgvFeesCollection.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvFeesCollection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFeesCollection.Size = New System.Drawing.Size(740, 267)
        Me.dgvFeesCollection.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(561, 430)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(611, 425)
        Me.txtTotal.MaxLength = 15
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(132, 21)
        Me.txtTotal.TabIndex = 12
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(566, 458)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Fine"
        '
        'txtFine
        '
        Me.txtFine.Location = New System.Drawing.Point(611, 452)
        Me.txtFine.MaxLength = 7
        Me.txtFine.Name = "txtFine"
        Me.txtFine.Size = New System.Drawing.Size(132, 21)
        Me.txtFine.TabIndex = 10
        Me.txtFine.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(540, 480)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Discount"
        '
        'txtDiscount
        '
        Me.txtDiscount.Location = New System.Drawing.Point(611, 478)
        Me.txtDiscount.MaxLength = 7
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(132, 21)
        Me.txtDiscount.TabIndex = 11
        Me.txtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(523, 507)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Net Amount"
        '
        'txtNetAmount
        '
        Me.txtNetAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNetAmount.Location = New System.Drawing.Point(611, 505)
        Me.txtNetAmount.MaxLength = 15
        Me.txtNetAmount.Name = "txtNetAmount"
        Me.txtNetAmount.ReadOnly = True
        Me.txtNetAmount.Size = New System.Drawing.Size(132, 21)
        Me.txtNetAmount.TabIndex = 18
        Me.txtNetAmount.TabStop = False
        Me.txtNetAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnDelete)
        Me.GroupBox3.Controls.Add(Me.btnSMS)
        Me.GroupBox3.Controls.Add(Me.btnRefresh)
        Me.GroupBox3.Controls.Add(Me.btnEdit)
        Me.GroupBox3.Controls.Add(Me.btnClose)
        Me.GroupBox3.Controls.Add(Me.btnCancel)
        Me.GroupBox3.Controls.Add(Me.btnSave)
        Me.GroupBox3.Controls.Add(Me.btnPrint)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 526)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(743, 46)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(456, 13)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(82, 28)
        Me.btnDelete.TabIndex = 18
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnSMS
        '
        Me.btnSMS.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSMS.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSMS.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSMS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSMS.Image = CType(resources.GetObject("btnSMS.Image"), System.Drawing.Image)
        Me.btnSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSMS.Location = New System.Drawing.Point(16, 13)
        Me.btnSMS.Name = "btnSMS"
        Me.btnSMS.Size = New System.Drawing.Size(105, 28)
        Me.btnSMS.TabIndex = 0
        Me.btnSMS.Text = "S&MS/Email"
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
        Me.btnRefresh.Location = New System.Drawing.Point(546, 13)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 28)
        Me.btnRefresh.TabIndex = 19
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
        Me.btnEdit.Location = New System.Drawing.Point(290, 13)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(68, 28)
        Me.btnEdit.TabIndex = 16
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
        Me.btnClose.Location = New System.Drawing.Point(644, 13)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 28)
        Me.btnClose.TabIndex = 20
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
        Me.btnCancel.Location = New System.Drawing.Point(366, 13)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 28)
        Me.btnCancel.TabIndex = 17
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
        Me.btnSave.Location = New System.Drawing.Point(129, 13)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 28)
        Me.btnSave.TabIndex = 14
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
        Me.btnPrint.Location = New System.Drawing.Point(212, 13)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(70, 28)
        Me.btnPrint.TabIndex = 15
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(115, 430)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(147, cnstGridMinRows)
        Me.lblCancel.TabIndex = 4
        Me.lblCancel.Text = "CANCELLED"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 463)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(9, 482)
        Me.txtRemarks.MaxLength = 500
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(300, 44)
        Me.txtRemarks.TabIndex = 13
        '
        'lblAmtPaid
        '
        Me.lblAmtPaid.AutoSize = True
        Me.lblAmtPaid.Location = New System.Drawing.Point(310, 480)
        Me.lblAmtPaid.Name = "lblAmtPaid"
        Me.lblAmtPaid.Size = New System.Drawing.Size(84, 16)
        Me.lblAmtPaid.TabIndex = 7
        Me.lblAmtPaid.Text = "Amount Paid"
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Location = New System.Drawing.Point(395, 478)
        Me.txtAmountPaid.MaxLength = 15
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(128, 21)
        Me.txtAmountPaid.TabIndex = 12
        Me.txtAmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(310, 507)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(61, 16)
        Me.lblBalance.TabIndex = 9
        Me.lblBalance.Text = "Balance "
        '
        'txtBalanceAmount
        '
        Me.txtBalanceAmount.Location = New System.Drawing.Point(395, 505)
        Me.txtBalanceAmount.MaxLength = 15
        Me.txtBalanceAmount.Name = "txtBalanceAmount"
        Me.txtBalanceAmount.ReadOnly = True
        Me.txtBalanceAmount.Size = New System.Drawing.Size(128, 21)
        Me.txtBalanceAmount.TabIndex = 10
        Me.txtBalanceAmount.TabStop = False
        Me.txtBalanceAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelectAll.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.chkSelectAll.Location = New System.Drawing.Point(9, 430)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(93, 20)
        Me.chkSelectAll.TabIndex = 3
        Me.chkSelectAll.Text = "Select &All"
        Me.chkSelectAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'tbSendSMS
        '
        Me.tbSendSMS.Controls.Add(Me.TabPage1)
        Me.tbSendSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbSendSMS.Location = New System.Drawing.Point(-4000, 124)
        Me.tbSendSMS.Name = "tbSendSMS"
        Me.tbSendSMS.SelectedIndex = 0
        Me.tbSendSMS.Size = New System.Drawing.Size(549, 436)
        Me.tbSendSMS.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.grpFormatSettings)
        Me.TabPage1.Controls.Add(Me.gbFormatSettings)
        Me.TabPage1.Controls.Add(Me.txtSMSPreview)
        Me.TabPage1.Controls.Add(Me.btnSmsTabRefresh)
        Me.TabPage1.Controls.Add(Me.brnSendSMSCancel)
        Me.TabPage1.Controls.Add(Me.btnSend)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.lblSMSCount)
        Me.TabPage1.Controls.Add(Me.lblMsgLength)
        Me.TabPage1.Controls.Add(Me.lnkSMSBal)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.ddlSendSMSFormat)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.rbtEmail)
        Me.TabPage1.Controls.Add(Me.rbtSMS)
        Me.TabPage1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabPage1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(541, 408)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "SEND SMS/Email"
        '
        'grpFormatSettings
        '
        Me.grpFormatSettings.BackColor = System.Drawing.Color.White
        Me.grpFormatSettings.Controls.Add(Me.ToolStrip1)
        Me.grpFormatSettings.Location = New System.Drawing.Point(414, 20)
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
        Me.ToolStrip1.Size = New System.Drawing.Size(35, cnstGridMinRows)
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
        Me.gbFormatSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.gbFormatSettings.Location = New System.Drawing.Point(1, 0)
        Me.gbFormatSettings.Name = "gbFormatSettings"
        Me.gbFormatSettings.Size = New System.Drawing.Size(533, 404)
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
        Me.btnRefreshSMSFormat.Location = New System.Drawing.Point(334, 366)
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
        Me.btnBack.Location = New System.Drawing.Point(434, 366)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 35)
        Me.btnBack.TabIndex = 410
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
        Me.btnDeleteSMSFormat.Location = New System.Drawing.Point(244, 366)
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
        Me.btnSaveSMSFormat.Location = New System.Drawing.Point(162, 366)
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
        Me.chkSelectedContents.Location = New System.Drawing.Point(292, 277)
        Me.chkSelectedContents.Name = "chkSelectedContents"
        Me.chkSelectedContents.Size = New System.Drawing.Size(190, 84)
        Me.chkSelectedContents.TabIndex = 11
        '
        'chkContents
        '
        Me.chkContents.CheckOnClick = True
        Me.chkContents.FormattingEnabled = True
        Me.chkContents.Items.AddRange(New Object() {"Text 1", "Content", "Text 2", "Text 3", "Text 4", "Text 5", "Text 6", "Text 7", "Bill No.", "Bill Date & Time", "Membership No.", "Name", "Installment", "Amount", "Fine", "Discount"})
        Me.chkContents.Location = New System.Drawing.Point(46, 278)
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
        Me.btnUp.Location = New System.Drawing.Point(488, 287)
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
        Me.btnAddContents.Location = New System.Drawing.Point(247, 287)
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
        Me.Label24.Location = New System.Drawing.Point(305, 259)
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
        Me.Label25.Location = New System.Drawing.Point(46, 259)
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
        Me.btnDown.Location = New System.Drawing.Point(488, 321)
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
        Me.btnRemoveContents.Location = New System.Drawing.Point(247, 321)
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
        Me.Label16.Location = New System.Drawing.Point(94, 30)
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
        Me.Label17.Location = New System.Drawing.Point(11, 240)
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
        Me.Label18.Location = New System.Drawing.Point(11, 217)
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
        Me.Label19.Location = New System.Drawing.Point(11, 194)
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
        Me.Label20.Location = New System.Drawing.Point(11, 172)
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
        Me.Label21.Location = New System.Drawing.Point(11, 151)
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
        Me.Label22.Location = New System.Drawing.Point(11, 128)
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
        Me.Label23.Location = New System.Drawing.Point(11, 78)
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
        Me.lblOffPhNo.Location = New System.Drawing.Point(11, 56)
        Me.lblOffPhNo.Name = "lblOffPhNo"
        Me.lblOffPhNo.Size = New System.Drawing.Size(44, 16)
        Me.lblOffPhNo.TabIndex = 383
        Me.lblOffPhNo.Text = "Text 1"
        '
        'txtFormat8
        '
        Me.txtFormat8.Location = New System.Drawing.Point(109, 232)
        Me.txtFormat8.MaxLength = 100
        Me.txtFormat8.Name = "txtFormat8"
        Me.txtFormat8.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat8.TabIndex = 8
        '
        'txtFormat7
        '
        Me.txtFormat7.Location = New System.Drawing.Point(109, 210)
        Me.txtFormat7.MaxLength = 100
        Me.txtFormat7.Name = "txtFormat7"
        Me.txtFormat7.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat7.TabIndex = 7
        '
        'txtFormat6
        '
        Me.txtFormat6.Location = New System.Drawing.Point(109, 188)
        Me.txtFormat6.MaxLength = 100
        Me.txtFormat6.Name = "txtFormat6"
        Me.txtFormat6.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat6.TabIndex = 6
        '
        'txtFormat5
        '
        Me.txtFormat5.Location = New System.Drawing.Point(109, 166)
        Me.txtFormat5.MaxLength = 100
        Me.txtFormat5.Name = "txtFormat5"
        Me.txtFormat5.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat5.TabIndex = 5
        '
        'txtFormat4
        '
        Me.txtFormat4.Location = New System.Drawing.Point(109, 144)
        Me.txtFormat4.MaxLength = 100
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat4.TabIndex = 4
        '
        'txtFormat3
        '
        Me.txtFormat3.Location = New System.Drawing.Point(109, 122)
        Me.txtFormat3.MaxLength = 100
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat3.TabIndex = 3
        '
        'txtFormat2
        '
        Me.txtFormat2.Location = New System.Drawing.Point(109, 71)
        Me.txtFormat2.MaxLength = 100
        Me.txtFormat2.Multiline = True
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(411, 50)
        Me.txtFormat2.TabIndex = 2
        '
        'txtFormat1
        '
        Me.txtFormat1.Location = New System.Drawing.Point(109, 49)
        Me.txtFormat1.MaxLength = 100
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(411, 21)
        Me.txtFormat1.TabIndex = 1
        '
        'ddlSMSFormat
        '
        Me.ddlSMSFormat.ForeColor = System.Drawing.Color.Black
        Me.ddlSMSFormat.FormattingEnabled = True
        Me.ddlSMSFormat.Location = New System.Drawing.Point(108, cnstGridMinRows)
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
        Me.Label15.Location = New System.Drawing.Point(12, 28)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(85, 16)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "SMS Format "
        '
        'txtSMSPreview
        '
        Me.txtSMSPreview.Location = New System.Drawing.Point(107, 49)
        Me.txtSMSPreview.Name = "txtSMSPreview"
        Me.txtSMSPreview.ReadOnly = True
        Me.txtSMSPreview.Size = New System.Drawing.Size(389, 265)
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
        Me.btnSmsTabRefresh.Location = New System.Drawing.Point(373, 19)
        Me.btnSmsTabRefresh.Name = "btnSmsTabRefresh"
        Me.btnSmsTabRefresh.Size = New System.Drawing.Size(30, 24)
        Me.btnSmsTabRefresh.TabIndex = 2
        Me.btnSmsTabRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSmsTabRefresh.UseVisualStyleBackColor = False
        '
        'brnSendSMSCancel
        '
        Me.brnSendSMSCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.brnSendSMSCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brnSendSMSCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.brnSendSMSCancel.Image = CType(resources.GetObject("brnSendSMSCancel.Image"), System.Drawing.Image)
        Me.brnSendSMSCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.brnSendSMSCancel.Location = New System.Drawing.Point(425, 369)
        Me.brnSendSMSCancel.Name = "brnSendSMSCancel"
        Me.brnSendSMSCancel.Size = New System.Drawing.Size(80, 35)
        Me.brnSendSMSCancel.TabIndex = 7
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
        Me.btnSend.Location = New System.Drawing.Point(344, 369)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 35)
        Me.btnSend.TabIndex = 6
        Me.btnSend.Text = "&Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSend.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(117, 336)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(225, 16)
        Me.Label28.TabIndex = 373
        Me.Label28.Text = "Approx. SMS Count of One Message"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(117, 320)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(202, 16)
        Me.Label29.TabIndex = 371
        Me.Label29.Text = "Approx.  Length of One Message"
        '
        'lblSMSCount
        '
        Me.lblSMSCount.AutoSize = True
        Me.lblSMSCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMSCount.ForeColor = System.Drawing.Color.Black
        Me.lblSMSCount.Location = New System.Drawing.Point(348, 336)
        Me.lblSMSCount.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblSMSCount.Name = "lblSMSCount"
        Me.lblSMSCount.Size = New System.Drawing.Size(40, 16)
        Me.lblSMSCount.TabIndex = 374
        Me.lblSMSCount.Text = "0"
        '
        'lblMsgLength
        '
        Me.lblMsgLength.AutoSize = True
        Me.lblMsgLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgLength.ForeColor = System.Drawing.Color.Black
        Me.lblMsgLength.Location = New System.Drawing.Point(348, 318)
        Me.lblMsgLength.MinimumSize = New System.Drawing.Size(40, 0)
        Me.lblMsgLength.Name = "lblMsgLength"
        Me.lblMsgLength.Size = New System.Drawing.Size(40, 16)
        Me.lblMsgLength.TabIndex = 372
        Me.lblMsgLength.Text = "0"
        '
        'lnkSMSBal
        '
        Me.lnkSMSBal.AutoSize = True
        Me.lnkSMSBal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSMSBal.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lnkSMSBal.Location = New System.Drawing.Point(3, 383)
        Me.lnkSMSBal.Name = "lnkSMSBal"
        Me.lnkSMSBal.Size = New System.Drawing.Size(146, 17)
        Me.lnkSMSBal.TabIndex = 5
        Me.lnkSMSBal.TabStop = True
        Me.lnkSMSBal.Text = "Show SMS Balance"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label27.Location = New System.Drawing.Point(11, 49)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(88, 16)
        Me.Label27.TabIndex = 365
        Me.Label27.Text = "SMS Preview"
        '
        'ddlSendSMSFormat
        '
        Me.ddlSendSMSFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlSendSMSFormat.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ddlSendSMSFormat.FormattingEnabled = True
        Me.ddlSendSMSFormat.Location = New System.Drawing.Point(107, 20)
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
        Me.Label26.Location = New System.Drawing.Point(11, 23)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(85, 16)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "SMS Format "
        '
        'rbtEmail
        '
        Me.rbtEmail.AutoSize = True
        Me.rbtEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtEmail.Location = New System.Drawing.Point(273, 370)
        Me.rbtEmail.Name = "rbtEmail"
        Me.rbtEmail.Size = New System.Drawing.Size(65, 20)
        Me.rbtEmail.TabIndex = 376
        Me.rbtEmail.TabStop = True
        Me.rbtEmail.Text = "Email"
        Me.rbtEmail.UseVisualStyleBackColor = True
        '
        'rbtSMS
        '
        Me.rbtSMS.AutoSize = True
        Me.rbtSMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbtSMS.Location = New System.Drawing.Point(199, 370)
        Me.rbtSMS.Name = "rbtSMS"
        Me.rbtSMS.Size = New System.Drawing.Size(58, 20)
        Me.rbtSMS.TabIndex = 375
        Me.rbtSMS.TabStop = True
        Me.rbtSMS.Text = "SMS"
        Me.rbtSMS.UseVisualStyleBackColor = True
        '
        'grpBank
        '
        Me.grpBank.Controls.Add(Me.btnBankOk)
        Me.grpBank.Controls.Add(Me.btnBankClose)
        Me.grpBank.Controls.Add(Me.Label30)
        Me.grpBank.Controls.Add(Me.ddlBankcollected)
        Me.grpBank.Controls.Add(Me.Label32)
        Me.grpBank.ForeColor = System.Drawing.Color.Maroon
        Me.grpBank.Location = New System.Drawing.Point(229, 146)
        Me.grpBank.Name = "grpBank"
        Me.grpBank.Size = New System.Drawing.Size(351, 88)
        Me.grpBank.TabIndex = 20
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
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(10, 27)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(101, 16)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "Collection Bank"
        '
        'grpCheque
        '
        Me.grpCheque.Controls.Add(Me.Label14)
        Me.grpCheque.Controls.Add(Me.Label13)
        Me.grpCheque.Controls.Add(Me.Label12)
        Me.grpCheque.Controls.Add(Me.Label11)
        Me.grpCheque.Controls.Add(Me.btnOk)
        Me.grpCheque.Controls.Add(Me.btnChequeClose)
        Me.grpCheque.Controls.Add(Me.dtpChequeDate)
        Me.grpCheque.Controls.Add(Me.Label8)
        Me.grpCheque.Controls.Add(Me.ddlBank)
        Me.grpCheque.Controls.Add(Me.Label7)
        Me.grpCheque.Controls.Add(Me.txtChequeBank)
        Me.grpCheque.Controls.Add(Me.Label6)
        Me.grpCheque.Controls.Add(Me.txtChequeNo)
        Me.grpCheque.Controls.Add(Me.lblChe)
        Me.grpCheque.ForeColor = System.Drawing.Color.Maroon
        Me.grpCheque.Location = New System.Drawing.Point(230, 146)
        Me.grpCheque.Name = "grpCheque"
        Me.grpCheque.Size = New System.Drawing.Size(346, 169)
        Me.grpCheque.TabIndex = 21
        Me.grpCheque.TabStop = False
        Me.grpCheque.Text = "Cheque "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(109, 107)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 16)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "*"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(109, 79)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 16)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "*"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(109, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(14, 16)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "*"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(109, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 16)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "*"
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.GhostWhite
        Me.btnOk.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOk.Location = New System.Drawing.Point(129, 131)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(59, 30)
        Me.btnOk.TabIndex = 12
        Me.btnOk.Text = "&OK"
        Me.btnOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnChequeClose
        '
        Me.btnChequeClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnChequeClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChequeClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChequeClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnChequeClose.Image = CType(resources.GetObject("btnChequeClose.Image"), System.Drawing.Image)
        Me.btnChequeClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChequeClose.Location = New System.Drawing.Point(193, 133)
        Me.btnChequeClose.Name = "btnChequeClose"
        Me.btnChequeClose.Size = New System.Drawing.Size(75, 28)
        Me.btnChequeClose.TabIndex = 13
        Me.btnChequeClose.Text = "&Close"
        Me.btnChequeClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChequeClose.UseVisualStyleBackColor = False
        '
        'dtpChequeDate
        '
        Me.dtpChequeDate.Checked = False
        Me.dtpChequeDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpChequeDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpChequeDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChequeDate.Location = New System.Drawing.Point(129, 50)
        Me.dtpChequeDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpChequeDate.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpChequeDate.Name = "dtpChequeDate"
        Me.dtpChequeDate.Size = New System.Drawing.Size(129, 23)
        Me.dtpChequeDate.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(6, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Cheque Date"
        '
        'ddlBank
        '
        Me.ddlBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlBank.FormattingEnabled = True
        Me.ddlBank.Location = New System.Drawing.Point(129, 104)
        Me.ddlBank.Name = "ddlBank"
        Me.ddlBank.Size = New System.Drawing.Size(207, 23)
        Me.ddlBank.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 16)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Collection Bank"
        '
        'txtChequeBank
        '
        Me.txtChequeBank.Location = New System.Drawing.Point(129, 77)
        Me.txtChequeBank.MaxLength = 30
        Me.txtChequeBank.Name = "txtChequeBank"
        Me.txtChequeBank.Size = New System.Drawing.Size(207, 21)
        Me.txtChequeBank.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(6, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Cheque Bank"
        '
        'txtChequeNo
        '
        Me.txtChequeNo.Location = New System.Drawing.Point(129, 24)
        Me.txtChequeNo.MaxLength = 30
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.Size = New System.Drawing.Size(207, 21)
        Me.txtChequeNo.TabIndex = 2
        '
        'lblChe
        '
        Me.lblChe.AutoSize = True
        Me.lblChe.ForeColor = System.Drawing.Color.Black
        Me.lblChe.Location = New System.Drawing.Point(6, 26)
        Me.lblChe.Name = "lblChe"
        Me.lblChe.Size = New System.Drawing.Size(79, 16)
        Me.lblChe.TabIndex = 0
        Me.lblChe.Text = "Cheque No."
        '
        'grpUPI
        '
        Me.grpUPI.Controls.Add(Me.Label35)
        Me.grpUPI.Controls.Add(Me.txtUpiRemarks)
        Me.grpUPI.Controls.Add(Me.btnUpiOk)
        Me.grpUPI.Controls.Add(Me.btnUpiClose)
        Me.grpUPI.Controls.Add(Me.Label33)
        Me.grpUPI.Controls.Add(Me.ddlUpiBank)
        Me.grpUPI.Controls.Add(Me.Label34)
        Me.grpUPI.ForeColor = System.Drawing.Color.Maroon
        Me.grpUPI.Location = New System.Drawing.Point(230, 146)
        Me.grpUPI.Name = "grpUPI"
        Me.grpUPI.Size = New System.Drawing.Size(345, 112)
        Me.grpUPI.TabIndex = 24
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
        Me.txtUpiRemarks.MaxLength = cnstGridMinRows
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
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(113, 27)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(14, 16)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "*"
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
        'frmFeesCollection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(747, 579)
        Me.Controls.Add(Me.grpUPI)
        Me.Controls.Add(Me.grpCheque)
        Me.Controls.Add(Me.grpBank)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.tbSendSMS)
        Me.Controls.Add(Me.txtBalanceAmount)
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.txtAmountPaid)
        Me.Controls.Add(Me.lblAmtPaid)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtNetAmount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDiscount)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFine)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvFeesCollection)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmFeesCollection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = cnstFormCaption
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpPaymentMode.ResumeLayout(False)
        Me.grpPaymentMode.PerformLayout()
        CType(Me.dgvFeesCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.tbSendSMS.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.grpFormatSettings.ResumeLayout(False)
        Me.grpFormatSettings.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.gbFormatSettings.ResumeLayout(False)
        Me.gbFormatSettings.PerformLayout()
        Me.grpBank.ResumeLayout(False)
        Me.grpBank.PerformLayout()
        Me.grpCheque.ResumeLayout(False)
        Me.grpCheque.PerformLayout()
        Me.grpUPI.ResumeLayout(False)
        Me.grpUPI.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
