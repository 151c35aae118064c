Partial Class frmFeesRefund
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFeesRefund))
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
        Me.txtRefundNo = New System.Windows.Forms.TextBox()
        Me.lblBillno = New System.Windows.Forms.Label()
        Me.grpPaymentMode = New System.Windows.Forms.GroupBox()
        Me.btnBank = New System.Windows.Forms.Button()
        Me.btnUPI = New System.Windows.Forms.Button()
        Me.rdbUPI = New System.Windows.Forms.RadioButton()
        Me.rdbBank = New System.Windows.Forms.RadioButton()
        Me.btnCheque = New System.Windows.Forms.Button()
        Me.rdbCash = New System.Windows.Forms.RadioButton()
        Me.rdbCheque = New System.Windows.Forms.RadioButton()
        Me.dgvFeesCollection = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.grpCheque = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnChequeClose = New System.Windows.Forms.Button()
        Me.dtpChequeDate = New System.Windows.Forms.DateTimePicker()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ddlBank = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtChequeNo = New System.Windows.Forms.TextBox()
        Me.lblChe = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.grpUPI = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtUpiRemarks = New System.Windows.Forms.TextBox()
        Me.btnUpiOk = New System.Windows.Forms.Button()
        Me.btnUpiClose = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.ddlUpiBank = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.grpBank = New System.Windows.Forms.GroupBox()
        Me.btnBankOk = New System.Windows.Forms.Button()
        Me.btnBankClose = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ddlBankcollected = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.grpPaymentMode.SuspendLayout()
        CType(Me.dgvFeesCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCheque.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpUPI.SuspendLayout()
        Me.grpBank.SuspendLayout()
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
        Me.GroupBox1.Controls.Add(Me.txtRefundNo)
        Me.GroupBox1.Controls.Add(Me.lblBillno)
        Me.GroupBox1.Controls.Add(Me.grpPaymentMode)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(743, 145)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtFeesCategory
        '
        Me.txtFeesCategory.Location = New System.Drawing.Point(388, 81)
        Me.txtFeesCategory.Name = "txtFeesCategory"
        Me.txtFeesCategory.ReadOnly = True
        Me.txtFeesCategory.Size = New System.Drawing.Size(153, 21)
        Me.txtFeesCategory.TabIndex = 4
        Me.txtFeesCategory.TabStop = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(289, 82)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(97, 16)
        Me.Label31.TabIndex = 337
        Me.Label31.Text = "Fees Category"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(107, 55)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(14, 16)
        Me.Label10.TabIndex = 336
        Me.Label10.Text = "*"
        '
        'txtMembershipNo
        '
        Me.txtMembershipNo.Location = New System.Drawing.Point(123, 79)
        Me.txtMembershipNo.Name = "txtMembershipNo"
        Me.txtMembershipNo.ReadOnly = True
        Me.txtMembershipNo.Size = New System.Drawing.Size(153, 21)
        Me.txtMembershipNo.TabIndex = 3
        Me.txtMembershipNo.TabStop = False
        '
        'btnPopMember
        '
        Me.btnPopMember.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPopMember.Image = CType(resources.GetObject("btnPopMember.Image"), System.Drawing.Image)
        Me.btnPopMember.Location = New System.Drawing.Point(388, 52)
        Me.btnPopMember.Name = "btnPopMember"
        Me.btnPopMember.Size = New System.Drawing.Size(26, 23)
        Me.btnPopMember.TabIndex = 2
        Me.btnPopMember.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Membership No."
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(123, 53)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(259, 21)
        Me.txtName.TabIndex = 1
        Me.txtName.TabStop = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(6, 55)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 50
        Me.lblName.Text = "Name"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(585, 53)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.ReadOnly = True
        Me.txtTime.Size = New System.Drawing.Size(129, 21)
        Me.txtTime.TabIndex = 6
        Me.txtTime.TabStop = False
        '
        'lblTime
        '
        Me.lblTime.AutoSize = True
        Me.lblTime.Location = New System.Drawing.Point(533, 55)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(39, 16)
        Me.lblTime.TabIndex = 48
        Me.lblTime.Text = "Time"
        '
        'dtpDate
        '
        Me.dtpDate.Checked = False
        Me.dtpDate.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDate.Location = New System.Drawing.Point(585, 23)
        Me.dtpDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDate.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(129, 23)
        Me.dtpDate.TabIndex = 5
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(533, 26)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(37, 16)
        Me.lblDate.TabIndex = 46
        Me.lblDate.Text = "Date"
        '
        'txtRefundNo
        '
        Me.txtRefundNo.Location = New System.Drawing.Point(123, 26)
        Me.txtRefundNo.MaxLength = 20
        Me.txtRefundNo.Name = "txtRefundNo"
        Me.txtRefundNo.ReadOnly = True
        Me.txtRefundNo.Size = New System.Drawing.Size(91, 21)
        Me.txtRefundNo.TabIndex = 0
        Me.txtRefundNo.TabStop = False
        '
        'lblBillno
        '
        Me.lblBillno.AutoSize = True
        Me.lblBillno.Location = New System.Drawing.Point(6, 28)
        Me.lblBillno.Name = "lblBillno"
        Me.lblBillno.Size = New System.Drawing.Size(72, 16)
        Me.lblBillno.TabIndex = 44
        Me.lblBillno.Text = "Refund No"
        '
        'grpPaymentMode
        '
        Me.grpPaymentMode.Controls.Add(Me.btnBank)
        Me.grpPaymentMode.Controls.Add(Me.btnUPI)
        Me.grpPaymentMode.Controls.Add(Me.rdbUPI)
        Me.grpPaymentMode.Controls.Add(Me.rdbBank)
        Me.grpPaymentMode.Controls.Add(Me.btnCheque)
        Me.grpPaymentMode.Controls.Add(Me.rdbCash)
        Me.grpPaymentMode.Controls.Add(Me.rdbCheque)
        Me.grpPaymentMode.Location = New System.Drawing.Point(119, 99)
        Me.grpPaymentMode.Name = "grpPaymentMode"
        Me.grpPaymentMode.Size = New System.Drawing.Size(425, 40)
        Me.grpPaymentMode.TabIndex = 338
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
        Me.btnBank.Location = New System.Drawing.Point(150, 14)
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
        Me.rdbUPI.TabIndex = 10
        Me.rdbUPI.TabStop = True
        Me.rdbUPI.Text = "UPI"
        Me.rdbUPI.UseVisualStyleBackColor = True
        '
        'rdbBank
        '
        Me.rdbBank.AutoSize = True
        Me.rdbBank.Location = New System.Drawing.Point(92, 15)
        Me.rdbBank.Name = "rdbBank"
        Me.rdbBank.Size = New System.Drawing.Size(57, 20)
        Me.rdbBank.TabIndex = 8
        Me.rdbBank.TabStop = True
        Me.rdbBank.Text = "Bank"
        Me.rdbBank.UseVisualStyleBackColor = True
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
        Me.btnCheque.Location = New System.Drawing.Point(275, 14)
        Me.btnCheque.Name = "btnCheque"
        Me.btnCheque.Size = New System.Drawing.Size(23, 21)
        Me.btnCheque.TabIndex = 9
        Me.btnCheque.UseVisualStyleBackColor = False
        '
        'rdbCash
        '
        Me.rdbCash.AutoSize = True
        Me.rdbCash.Location = New System.Drawing.Point(17, 15)
        Me.rdbCash.Name = "rdbCash"
        Me.rdbCash.Size = New System.Drawing.Size(57, 20)
        Me.rdbCash.TabIndex = 7
        Me.rdbCash.TabStop = True
        Me.rdbCash.Text = "Cash"
        Me.rdbCash.UseVisualStyleBackColor = True
        '
        'rdbCheque
        '
        Me.rdbCheque.AutoSize = True
        Me.rdbCheque.Location = New System.Drawing.Point(194, 15)
        Me.rdbCheque.Name = "rdbCheque"
        Me.rdbCheque.Size = New System.Drawing.Size(73, 20)
        Me.rdbCheque.TabIndex = 9
        Me.rdbCheque.TabStop = True
        Me.rdbCheque.Text = "Cheque"
        Me.rdbCheque.UseVisualStyleBackColor = True
        '
        'dgvFeesCollection
        '
        Me.dgvFeesCollection.AllowUserToAddRows = False
        Me.dgvFeesCollection.AllowUserToDeleteRows = False
        Me.dgvFeesCollection.AllowUserToResizeColumns = False
        Me.dgvFeesCollection.AllowUserToResizeRows = False
        Me.dgvFeesCollection.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dgvFeesCollection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFeesCollection.Location = New System.Drawing.Point(4, 152)
        Me.dgvFeesCollection.MultiSelect = False
        Me.dgvFeesCollection.Name = "dgvFeesCollection"
        Me.dgvFeesCollection.RowHeadersVisible = False
        Me.dgvFeesCollection.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvFeesCollection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFeesCollection.Size = New System.Drawing.Size(740, 274)
        Me.dgvFeesCollection.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(561, 439)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 16)
        Me.Label2.TabIndex = 282
        Me.Label2.Text = "Total"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(611, 434)
        Me.txtTotal.MaxLength = 15
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Size = New System.Drawing.Size(132, 21)
        Me.txtTotal.TabIndex = 3
        Me.txtTotal.TabStop = False
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'grpCheque
        '
        Me.grpCheque.Controls.Add(Me.Label14)
        Me.grpCheque.Controls.Add(Me.Label12)
        Me.grpCheque.Controls.Add(Me.Label11)
        Me.grpCheque.Controls.Add(Me.btnOk)
        Me.grpCheque.Controls.Add(Me.btnChequeClose)
        Me.grpCheque.Controls.Add(Me.dtpChequeDate)
        Me.grpCheque.Controls.Add(Me.Label8)
        Me.grpCheque.Controls.Add(Me.ddlBank)
        Me.grpCheque.Controls.Add(Me.Label7)
        Me.grpCheque.Controls.Add(Me.txtChequeNo)
        Me.grpCheque.Controls.Add(Me.lblChe)
        Me.grpCheque.ForeColor = System.Drawing.Color.Maroon
        Me.grpCheque.Location = New System.Drawing.Point(214, 154)
        Me.grpCheque.Name = "grpCheque"
        Me.grpCheque.Size = New System.Drawing.Size(345, 149)
        Me.grpCheque.TabIndex = 1
        Me.grpCheque.TabStop = False
        Me.grpCheque.Text = "Cheque "
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Red
        Me.Label14.Location = New System.Drawing.Point(109, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(14, 16)
        Me.Label14.TabIndex = 340
        Me.Label14.Text = "*"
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
        Me.Label12.TabIndex = 338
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
        Me.Label11.TabIndex = 337
        Me.Label11.Text = "*"
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.GhostWhite
        Me.btnOk.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOk.Location = New System.Drawing.Point(129, 111)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(59, 30)
        Me.btnOk.TabIndex = 4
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
        Me.btnChequeClose.Location = New System.Drawing.Point(193, 113)
        Me.btnChequeClose.Name = "btnChequeClose"
        Me.btnChequeClose.Size = New System.Drawing.Size(75, 28)
        Me.btnChequeClose.TabIndex = 5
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
        Me.dtpChequeDate.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(6, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(87, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Cheque Date"
        '
        'ddlBank
        '
        Me.ddlBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlBank.FormattingEnabled = True
        Me.ddlBank.Location = New System.Drawing.Point(129, 77)
        Me.ddlBank.Name = "ddlBank"
        Me.ddlBank.Size = New System.Drawing.Size(207, 23)
        Me.ddlBank.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(6, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 16)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Issue Bank"
        '
        'txtChequeNo
        '
        Me.txtChequeNo.Location = New System.Drawing.Point(129, 24)
        Me.txtChequeNo.MaxLength = 30
        Me.txtChequeNo.Name = "txtChequeNo"
        Me.txtChequeNo.Size = New System.Drawing.Size(207, 21)
        Me.txtChequeNo.TabIndex = 0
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnRefresh)
        Me.GroupBox3.Controls.Add(Me.btnEdit)
        Me.GroupBox3.Controls.Add(Me.btnClose)
        Me.GroupBox3.Controls.Add(Me.btnCancel)
        Me.GroupBox3.Controls.Add(Me.btnSave)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 528)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(743, 46)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(409, cnstGridMinRows)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 28)
        Me.btnRefresh.TabIndex = 15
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
        Me.btnEdit.Location = New System.Drawing.Point(243, cnstGridMinRows)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(68, 28)
        Me.btnEdit.TabIndex = cnstGridMinRows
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
        Me.btnClose.Location = New System.Drawing.Point(507, cnstGridMinRows)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 28)
        Me.btnClose.TabIndex = 16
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
        Me.btnCancel.Location = New System.Drawing.Point(319, cnstGridMinRows)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(82, 28)
        Me.btnCancel.TabIndex = 14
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
        Me.btnSave.Location = New System.Drawing.Point(160, cnstGridMinRows)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 28)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "&Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'lblCancel
        '
        Me.lblCancel.AutoSize = True
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.Red
        Me.lblCancel.Location = New System.Drawing.Point(115, 439)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(147, 25)
        Me.lblCancel.TabIndex = 329
        Me.lblCancel.Text = "CANCELLED"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 463)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 16)
        Me.Label9.TabIndex = 330
        Me.Label9.Text = "Remarks"
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(4, 482)
        Me.txtRemarks.MaxLength = 500
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(300, 44)
        Me.txtRemarks.TabIndex = 11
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
        Me.chkSelectAll.Location = New System.Drawing.Point(4, 439)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(93, 20)
        Me.chkSelectAll.TabIndex = 2
        Me.chkSelectAll.Text = "Select &All"
        Me.chkSelectAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSelectAll.UseVisualStyleBackColor = True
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
        Me.grpUPI.Location = New System.Drawing.Point(214, 159)
        Me.grpUPI.Name = "grpUPI"
        Me.grpUPI.Size = New System.Drawing.Size(349, 115)
        Me.grpUPI.TabIndex = 332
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
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Red
        Me.Label33.Location = New System.Drawing.Point(113, 27)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(14, 16)
        Me.Label33.TabIndex = cnstGridMinRows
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
        'grpBank
        '
        Me.grpBank.Controls.Add(Me.btnBankOk)
        Me.grpBank.Controls.Add(Me.btnBankClose)
        Me.grpBank.Controls.Add(Me.Label30)
        Me.grpBank.Controls.Add(Me.ddlBankcollected)
        Me.grpBank.Controls.Add(Me.Label32)
        Me.grpBank.ForeColor = System.Drawing.Color.Maroon
        Me.grpBank.Location = New System.Drawing.Point(214, 155)
        Me.grpBank.Name = "grpBank"
        Me.grpBank.Size = New System.Drawing.Size(351, 88)
        Me.grpBank.TabIndex = 331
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
        Me.Label30.TabIndex = cnstGridMinRows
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
        'frmFeesRefund
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(752, 579)
        Me.Controls.Add(Me.grpCheque)
        Me.Controls.Add(Me.grpUPI)
        Me.Controls.Add(Me.grpBank)
        Me.Controls.Add(Me.chkSelectAll)
        Me.Controls.Add(Me.txtRemarks)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgvFeesCollection)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmFeesRefund"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = cnstFormCaption
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpPaymentMode.ResumeLayout(False)
        Me.grpPaymentMode.PerformLayout()
        CType(Me.dgvFeesCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCheque.ResumeLayout(False)
        Me.grpCheque.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.grpUPI.ResumeLayout(False)
        Me.grpUPI.PerformLayout()
        Me.grpBank.ResumeLayout(False)
        Me.grpBank.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
