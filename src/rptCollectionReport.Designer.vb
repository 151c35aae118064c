<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptCollectionReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptCollectionReport))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpToDOJ = New System.Windows.Forms.DateTimePicker()
        Me.dtpFromDOJ = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkBillDate = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.chkShowMisc = New System.Windows.Forms.CheckBox()
        Me.chkShowDisc = New System.Windows.Forms.CheckBox()
        Me.chkShowFine = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rdbNCancelled = New System.Windows.Forms.RadioButton()
        Me.rdbCancelled = New System.Windows.Forms.RadioButton()
        Me.rdbAll = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rdbPMUPI = New System.Windows.Forms.RadioButton()
        Me.rdbPMBank = New System.Windows.Forms.RadioButton()
        Me.rdbPMCheque = New System.Windows.Forms.RadioButton()
        Me.rdbPMCash = New System.Windows.Forms.RadioButton()
        Me.rdbPMAll = New System.Windows.Forms.RadioButton()
        Me.cboFeesCategory = New System.Windows.Forms.ComboBox()
        Me.cboMemberType = New System.Windows.Forms.ComboBox()
        Me.lblFee = New System.Windows.Forms.Label()
        Me.lblMemberType = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.dgvCollection = New System.Windows.Forms.DataGridView()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pnlCustom = New System.Windows.Forms.Panel()
        Me.pnlCustom1 = New System.Windows.Forms.Panel()
        Me.chkCustomSelectAll = New System.Windows.Forms.CheckBox()
        Me.btnCustomCancel = New System.Windows.Forms.Button()
        Me.btnCustomOK = New System.Windows.Forms.Button()
        Me.lstCustom = New System.Windows.Forms.ListView()
        Me.chkModeofPayment = New System.Windows.Forms.CheckBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.pnlCustom.SuspendLayout()
        Me.pnlCustom1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpToDOJ)
        Me.GroupBox2.Controls.Add(Me.dtpFromDOJ)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.chkBillDate)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(335, 56)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'dtpToDOJ
        '
        Me.dtpToDOJ.Checked = False
        Me.dtpToDOJ.CustomFormat = "dd/MMM/yyyy"
        Me.dtpToDOJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpToDOJ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpToDOJ.Location = New System.Drawing.Point(209, 24)
        Me.dtpToDOJ.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpToDOJ.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpToDOJ.Name = "dtpToDOJ"
        Me.dtpToDOJ.Size = New System.Drawing.Size(108, 23)
        Me.dtpToDOJ.TabIndex = 2
        '
        'dtpFromDOJ
        '
        Me.dtpFromDOJ.Checked = False
        Me.dtpFromDOJ.CustomFormat = "dd/MMM/yyyy"
        Me.dtpFromDOJ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFromDOJ.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFromDOJ.Location = New System.Drawing.Point(54, 24)
        Me.dtpFromDOJ.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpFromDOJ.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpFromDOJ.Name = "dtpFromDOJ"
        Me.dtpFromDOJ.Size = New System.Drawing.Size(108, 23)
        Me.dtpFromDOJ.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(178, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "From"
        '
        'chkBillDate
        '
        Me.chkBillDate.AutoSize = True
        Me.chkBillDate.Location = New System.Drawing.Point(16, 1)
        Me.chkBillDate.Name = "chkBillDate"
        Me.chkBillDate.Size = New System.Drawing.Size(77, 20)
        Me.chkBillDate.TabIndex = 0
        Me.chkBillDate.Text = "Bill Date"
        Me.chkBillDate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkModeofPayment)
        Me.GroupBox1.Controls.Add(Me.btnView)
        Me.GroupBox1.Controls.Add(Me.chkShowMisc)
        Me.GroupBox1.Controls.Add(Me.chkShowDisc)
        Me.GroupBox1.Controls.Add(Me.chkShowFine)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.cboFeesCategory)
        Me.GroupBox1.Controls.Add(Me.cboMemberType)
        Me.GroupBox1.Controls.Add(Me.lblFee)
        Me.GroupBox1.Controls.Add(Me.lblMemberType)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(937, 130)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.GhostWhite
        Me.btnView.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnView.Location = New System.Drawing.Point(855, 91)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 28)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "&View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnView.UseVisualStyleBackColor = False
        '
        'chkShowMisc
        '
        Me.chkShowMisc.AutoSize = True
        Me.chkShowMisc.Location = New System.Drawing.Point(679, 64)
        Me.chkShowMisc.Name = "chkShowMisc"
        Me.chkShowMisc.Size = New System.Drawing.Size(150, 20)
        Me.chkShowMisc.TabIndex = 7
        Me.chkShowMisc.Text = "Show Miscellaneous"
        Me.chkShowMisc.UseVisualStyleBackColor = True
        '
        'chkShowDisc
        '
        Me.chkShowDisc.AutoSize = True
        Me.chkShowDisc.Location = New System.Drawing.Point(679, 41)
        Me.chkShowDisc.Name = "chkShowDisc"
        Me.chkShowDisc.Size = New System.Drawing.Size(115, 20)
        Me.chkShowDisc.TabIndex = 6
        Me.chkShowDisc.Text = "Show Discount"
        Me.chkShowDisc.UseVisualStyleBackColor = True
        '
        'chkShowFine
        '
        Me.chkShowFine.AutoSize = True
        Me.chkShowFine.Location = New System.Drawing.Point(679, 17)
        Me.chkShowFine.Name = "chkShowFine"
        Me.chkShowFine.Size = New System.Drawing.Size(89, 20)
        Me.chkShowFine.TabIndex = 5
        Me.chkShowFine.Text = "Show Fine"
        Me.chkShowFine.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdbNCancelled)
        Me.GroupBox4.Controls.Add(Me.rdbCancelled)
        Me.GroupBox4.Controls.Add(Me.rdbAll)
        Me.GroupBox4.Location = New System.Drawing.Point(529, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(141, 113)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Status"
        '
        'rdbNCancelled
        '
        Me.rdbNCancelled.AutoSize = True
        Me.rdbNCancelled.Location = New System.Drawing.Point(11, 80)
        Me.rdbNCancelled.Name = "rdbNCancelled"
        Me.rdbNCancelled.Size = New System.Drawing.Size(111, 20)
        Me.rdbNCancelled.TabIndex = 2
        Me.rdbNCancelled.TabStop = True
        Me.rdbNCancelled.Text = "Not Cancelled"
        Me.rdbNCancelled.UseVisualStyleBackColor = True
        '
        'rdbCancelled
        '
        Me.rdbCancelled.AutoSize = True
        Me.rdbCancelled.Location = New System.Drawing.Point(11, 52)
        Me.rdbCancelled.Name = "rdbCancelled"
        Me.rdbCancelled.Size = New System.Drawing.Size(87, 20)
        Me.rdbCancelled.TabIndex = 1
        Me.rdbCancelled.TabStop = True
        Me.rdbCancelled.Text = "Cancelled"
        Me.rdbCancelled.UseVisualStyleBackColor = True
        '
        'rdbAll
        '
        Me.rdbAll.AutoSize = True
        Me.rdbAll.Location = New System.Drawing.Point(11, 24)
        Me.rdbAll.Name = "rdbAll"
        Me.rdbAll.Size = New System.Drawing.Size(41, 20)
        Me.rdbAll.TabIndex = 0
        Me.rdbAll.TabStop = True
        Me.rdbAll.Text = "All"
        Me.rdbAll.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rdbPMUPI)
        Me.GroupBox3.Controls.Add(Me.rdbPMBank)
        Me.GroupBox3.Controls.Add(Me.rdbPMCheque)
        Me.GroupBox3.Controls.Add(Me.rdbPMCash)
        Me.GroupBox3.Controls.Add(Me.rdbPMAll)
        Me.GroupBox3.Location = New System.Drawing.Point(357, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(166, 113)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Payment Mode"
        '
        'rdbPMUPI
        '
        Me.rdbPMUPI.AutoSize = True
        Me.rdbPMUPI.Location = New System.Drawing.Point(96, 80)
        Me.rdbPMUPI.Name = "rdbPMUPI"
        Me.rdbPMUPI.Size = New System.Drawing.Size(48, 20)
        Me.rdbPMUPI.TabIndex = 6
        Me.rdbPMUPI.TabStop = True
        Me.rdbPMUPI.Text = "UPI"
        Me.rdbPMUPI.UseVisualStyleBackColor = True
        '
        'rdbPMBank
        '
        Me.rdbPMBank.AutoSize = True
        Me.rdbPMBank.Location = New System.Drawing.Point(96, 52)
        Me.rdbPMBank.Name = "rdbPMBank"
        Me.rdbPMBank.Size = New System.Drawing.Size(57, 20)
        Me.rdbPMBank.TabIndex = 5
        Me.rdbPMBank.TabStop = True
        Me.rdbPMBank.Text = "Bank"
        Me.rdbPMBank.UseVisualStyleBackColor = True
        '
        'rdbPMCheque
        '
        Me.rdbPMCheque.AutoSize = True
        Me.rdbPMCheque.Location = New System.Drawing.Point(17, 80)
        Me.rdbPMCheque.Name = "rdbPMCheque"
        Me.rdbPMCheque.Size = New System.Drawing.Size(73, 20)
        Me.rdbPMCheque.TabIndex = 0
        Me.rdbPMCheque.TabStop = True
        Me.rdbPMCheque.Text = "Cheque"
        Me.rdbPMCheque.UseVisualStyleBackColor = True
        '
        'rdbPMCash
        '
        Me.rdbPMCash.AutoSize = True
        Me.rdbPMCash.Location = New System.Drawing.Point(17, 52)
        Me.rdbPMCash.Name = "rdbPMCash"
        Me.rdbPMCash.Size = New System.Drawing.Size(57, 20)
        Me.rdbPMCash.TabIndex = 2
        Me.rdbPMCash.TabStop = True
        Me.rdbPMCash.Text = "Cash"
        Me.rdbPMCash.UseVisualStyleBackColor = True
        '
        'rdbPMAll
        '
        Me.rdbPMAll.AutoSize = True
        Me.rdbPMAll.Location = New System.Drawing.Point(17, 24)
        Me.rdbPMAll.Name = "rdbPMAll"
        Me.rdbPMAll.Size = New System.Drawing.Size(41, 20)
        Me.rdbPMAll.TabIndex = 1
        Me.rdbPMAll.TabStop = True
        Me.rdbPMAll.Text = "All"
        Me.rdbPMAll.UseVisualStyleBackColor = True
        '
        'cboFeesCategory
        '
        Me.cboFeesCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeesCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeesCategory.FormattingEnabled = True
        Me.cboFeesCategory.Location = New System.Drawing.Point(121, 100)
        Me.cboFeesCategory.Name = "cboFeesCategory"
        Me.cboFeesCategory.Size = New System.Drawing.Size(224, 23)
        Me.cboFeesCategory.TabIndex = 2
        '
        'cboMemberType
        '
        Me.cboMemberType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMemberType.FormattingEnabled = True
        Me.cboMemberType.Location = New System.Drawing.Point(121, 72)
        Me.cboMemberType.Name = "cboMemberType"
        Me.cboMemberType.Size = New System.Drawing.Size(224, 23)
        Me.cboMemberType.TabIndex = 1
        '
        'lblFee
        '
        Me.lblFee.AutoSize = True
        Me.lblFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFee.Location = New System.Drawing.Point(13, 103)
        Me.lblFee.Name = "lblFee"
        Me.lblFee.Size = New System.Drawing.Size(97, 16)
        Me.lblFee.TabIndex = 6
        Me.lblFee.Text = "Fees Category"
        '
        'lblMemberType
        '
        Me.lblMemberType.AutoSize = True
        Me.lblMemberType.Location = New System.Drawing.Point(13, 75)
        Me.lblMemberType.Name = "lblMemberType"
        Me.lblMemberType.Size = New System.Drawing.Size(93, 16)
        Me.lblMemberType.TabIndex = 5
        Me.lblMemberType.Text = "Member Type"
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(487, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 28)
        Me.btnClose.TabIndex = 11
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
        Me.btnRefresh.Location = New System.Drawing.Point(397, 11)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 28)
        Me.btnRefresh.TabIndex = 10
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnPrint
        '
        Me.btnPrint.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPrint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.Location = New System.Drawing.Point(328, 11)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(69, 28)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "&Print"
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrint.UseVisualStyleBackColor = False
        '
        'dgvCollection
        '
        Me.dgvCollection.AllowUserToAddRows = False
        Me.dgvCollection.AllowUserToDeleteRows = False
        Me.dgvCollection.AllowUserToResizeColumns = False
        Me.dgvCollection.AllowUserToResizeRows = False
        Me.dgvCollection.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCollection.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dgvCollection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCollection.Location = New System.Drawing.Point(3, 137)
        Me.dgvCollection.MultiSelect = False
        Me.dgvCollection.Name = "dgvCollection"
        Me.dgvCollection.ReadOnly = True
        Me.dgvCollection.RowHeadersVisible = False
        Me.dgvCollection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCollection.Size = New System.Drawing.Size(937, 327)
        Me.dgvCollection.TabIndex = 1
        Me.dgvCollection.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.btnClose)
        Me.GroupBox5.Controls.Add(Me.btnRefresh)
        Me.GroupBox5.Controls.Add(Me.btnPrint)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 463)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(937, 42)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        '
        'pnlCustom
        '
        Me.pnlCustom.BackColor = System.Drawing.Color.FromArgb(CType(CType(126, Byte), Integer), CType(CType(124, Byte), Integer), CType(CType(124, Byte), Integer))
        Me.pnlCustom.Controls.Add(Me.pnlCustom1)
        Me.pnlCustom.Location = New System.Drawing.Point(258, 168)
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Size = New System.Drawing.Size(224, 211)
        Me.pnlCustom.TabIndex = 389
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
        Me.pnlCustom1.Size = New System.Drawing.Size(221, 208)
        Me.pnlCustom1.TabIndex = 361
        '
        'chkCustomSelectAll
        '
        Me.chkCustomSelectAll.AutoSize = True
        Me.chkCustomSelectAll.Location = New System.Drawing.Point(6, 157)
        Me.chkCustomSelectAll.Name = "chkCustomSelectAll"
        Me.chkCustomSelectAll.Size = New System.Drawing.Size(83, 20)
        Me.chkCustomSelectAll.TabIndex = 1
        Me.chkCustomSelectAll.Text = "Select A&ll"
        Me.chkCustomSelectAll.UseVisualStyleBackColor = True
        '
        'btnCustomCancel
        '
        Me.btnCustomCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnCustomCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCustomCancel.Image = CType(resources.GetObject("btnCustomCancel.Image"), System.Drawing.Image)
        Me.btnCustomCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCustomCancel.Location = New System.Drawing.Point(142, 179)
        Me.btnCustomCancel.Name = "btnCustomCancel"
        Me.btnCustomCancel.Size = New System.Drawing.Size(77, 25)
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
        Me.btnCustomOK.Location = New System.Drawing.Point(81, 179)
        Me.btnCustomOK.Name = "btnCustomOK"
        Me.btnCustomOK.Size = New System.Drawing.Size(59, 25)
        Me.btnCustomOK.TabIndex = 2
        Me.btnCustomOK.Text = "&OK"
        Me.btnCustomOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCustomOK.UseVisualStyleBackColor = False
        '
        'lstCustom
        '
        Me.lstCustom.Location = New System.Drawing.Point(-1, -1)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(222, 157)
        Me.lstCustom.TabIndex = 0
        Me.lstCustom.UseCompatibleStateImageBehavior = False
        '
        'chkModeofPayment
        '
        Me.chkModeofPayment.AutoSize = True
        Me.chkModeofPayment.Location = New System.Drawing.Point(679, 85)
        Me.chkModeofPayment.Name = "chkModeofPayment"
        Me.chkModeofPayment.Size = New System.Drawing.Size(171, 20)
        Me.chkModeofPayment.TabIndex = 10
        Me.chkModeofPayment.Text = "Show Mode of Payment "
        Me.chkModeofPayment.UseVisualStyleBackColor = True
        '
        'rptCollectionReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(945, 510)
        Me.Controls.Add(Me.pnlCustom)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.dgvCollection)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "rptCollectionReport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fees Collection Report"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.dgvCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.pnlCustom.ResumeLayout(False)
        Me.pnlCustom1.ResumeLayout(False)
        Me.pnlCustom1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpToDOJ As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFromDOJ As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkBillDate As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMemberType As System.Windows.Forms.Label
    Friend WithEvents cboMemberType As System.Windows.Forms.ComboBox
    Friend WithEvents cboFeesCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblFee As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbPMCash As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPMAll As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPMCheque As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbNCancelled As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCancelled As System.Windows.Forms.RadioButton
    Friend WithEvents rdbAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowFine As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowDisc As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowMisc As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents dgvCollection As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents pnlCustom1 As System.Windows.Forms.Panel
    Friend WithEvents chkCustomSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnCustomCancel As System.Windows.Forms.Button
    Friend WithEvents btnCustomOK As System.Windows.Forms.Button
    Friend WithEvents lstCustom As System.Windows.Forms.ListView
    Friend WithEvents rdbPMUPI As System.Windows.Forms.RadioButton
    Friend WithEvents rdbPMBank As System.Windows.Forms.RadioButton
    Friend WithEvents chkModeofPayment As System.Windows.Forms.CheckBox
End Class
