<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberFeesAddorLess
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtFeesCtgy = New System.Windows.Forms.TextBox
        Me.lblFeesCategory = New System.Windows.Forms.Label
        Me.txtMembershipNo = New System.Windows.Forms.TextBox
        Me.lblMemNo = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.dgvAddorLess = New System.Windows.Forms.DataGridView
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.lblAmount = New System.Windows.Forms.Label
        Me.cboFees = New System.Windows.Forms.ComboBox
        Me.lblFees = New System.Windows.Forms.Label
        Me.cboInstallment = New System.Windows.Forms.ComboBox
        Me.lblInstallment = New System.Windows.Forms.Label
        Me.btnPopMember = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.rbtAmount = New System.Windows.Forms.RadioButton
        Me.rbtPercent = New System.Windows.Forms.RadioButton
        Me.lblSchAmount = New System.Windows.Forms.Label
        Me.txtSchAmount = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvAddorLess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFeesCtgy
        '
        Me.txtFeesCtgy.Enabled = False
        Me.txtFeesCtgy.Location = New System.Drawing.Point(153, 72)
        Me.txtFeesCtgy.Name = "txtFeesCtgy"
        Me.txtFeesCtgy.Size = New System.Drawing.Size(265, 21)
        Me.txtFeesCtgy.TabIndex = 13
        '
        'lblFeesCategory
        '
        Me.lblFeesCategory.AutoSize = True
        Me.lblFeesCategory.Location = New System.Drawing.Point(8, 74)
        Me.lblFeesCategory.Name = "lblFeesCategory"
        Me.lblFeesCategory.Size = New System.Drawing.Size(97, 16)
        Me.lblFeesCategory.TabIndex = 12
        Me.lblFeesCategory.Text = "Fees Category"
        '
        'txtMembershipNo
        '
        Me.txtMembershipNo.Enabled = False
        Me.txtMembershipNo.Location = New System.Drawing.Point(153, 44)
        Me.txtMembershipNo.Name = "txtMembershipNo"
        Me.txtMembershipNo.Size = New System.Drawing.Size(151, 21)
        Me.txtMembershipNo.TabIndex = 11
        '
        'lblMemNo
        '
        Me.lblMemNo.AutoSize = True
        Me.lblMemNo.Location = New System.Drawing.Point(8, 46)
        Me.lblMemNo.Name = "lblMemNo"
        Me.lblMemNo.Size = New System.Drawing.Size(107, 16)
        Me.lblMemNo.TabIndex = 10
        Me.lblMemNo.Text = "Membership No."
        '
        'txtName
        '
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(153, 17)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(331, 21)
        Me.txtName.TabIndex = 0
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(8, 19)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 7
        Me.lblName.Text = "Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnEdit)
        Me.GroupBox1.Controls.Add(Me.btnDelete)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 408)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 47)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.Color.GhostWhite
        Me.btnEdit.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnEdit.Location = New System.Drawing.Point(168, 12)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(70, 30)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "&Edit"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.GhostWhite
        Me.btnDelete.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnDelete.Location = New System.Drawing.Point(240, 12)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(87, 30)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.GhostWhite
        Me.btnSave.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnSave.Location = New System.Drawing.Point(91, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.GhostWhite
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(423, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Location = New System.Drawing.Point(329, 12)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(92, 30)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'dgvAddorLess
        '
        Me.dgvAddorLess.AllowUserToAddRows = False
        Me.dgvAddorLess.AllowUserToDeleteRows = False
        Me.dgvAddorLess.AllowUserToResizeColumns = False
        Me.dgvAddorLess.AllowUserToResizeRows = False
        Me.dgvAddorLess.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.dgvAddorLess.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddorLess.Location = New System.Drawing.Point(7, 191)
        Me.dgvAddorLess.MultiSelect = False
        Me.dgvAddorLess.Name = "dgvAddorLess"
        Me.dgvAddorLess.ReadOnly = True
        Me.dgvAddorLess.RowHeadersVisible = False
        Me.dgvAddorLess.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAddorLess.Size = New System.Drawing.Size(594, 220)
        Me.dgvAddorLess.TabIndex = 7
        Me.dgvAddorLess.TabStop = False
        '
        'txtAmount
        '
        Me.txtAmount.Location = New System.Drawing.Point(345, 159)
        Me.txtAmount.MaxLength = 16
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(113, 21)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(8, 161)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(72, 16)
        Me.lblAmount.TabIndex = 287
        Me.lblAmount.Text = "Add / Less"
        '
        'cboFees
        '
        Me.cboFees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFees.FormattingEnabled = True
        Me.cboFees.Location = New System.Drawing.Point(153, 130)
        Me.cboFees.Name = "cboFees"
        Me.cboFees.Size = New System.Drawing.Size(268, 23)
        Me.cboFees.TabIndex = 2
        '
        'lblFees
        '
        Me.lblFees.AutoSize = True
        Me.lblFees.Location = New System.Drawing.Point(8, 133)
        Me.lblFees.Name = "lblFees"
        Me.lblFees.Size = New System.Drawing.Size(39, 16)
        Me.lblFees.TabIndex = 285
        Me.lblFees.Text = "Fees"
        '
        'cboInstallment
        '
        Me.cboInstallment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstallment.FormattingEnabled = True
        Me.cboInstallment.Location = New System.Drawing.Point(153, 100)
        Me.cboInstallment.Name = "cboInstallment"
        Me.cboInstallment.Size = New System.Drawing.Size(268, 23)
        Me.cboInstallment.TabIndex = 1
        '
        'lblInstallment
        '
        Me.lblInstallment.AutoSize = True
        Me.lblInstallment.Location = New System.Drawing.Point(8, 103)
        Me.lblInstallment.Name = "lblInstallment"
        Me.lblInstallment.Size = New System.Drawing.Size(71, 16)
        Me.lblInstallment.TabIndex = 283
        Me.lblInstallment.Text = "Installment"
        '
        'btnPopMember
        '
        Me.btnPopMember.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPopMember.Location = New System.Drawing.Point(490, 16)
        Me.btnPopMember.Text = "..."

        Me.btnPopMember.Name = "btnPopMember"
        Me.btnPopMember.Size = New System.Drawing.Size(26, 23)
        Me.btnPopMember.TabIndex = 0
        Me.btnPopMember.UseVisualStyleBackColor = False
        '
        'rbtAmount
        '
        Me.rbtAmount.AutoSize = True
        Me.rbtAmount.Location = New System.Drawing.Point(153, 159)
        Me.rbtAmount.Name = "rbtAmount"
        Me.rbtAmount.Size = New System.Drawing.Size(75, 20)
        Me.rbtAmount.TabIndex = 3
        Me.rbtAmount.Text = "Amount"
        Me.rbtAmount.UseVisualStyleBackColor = True
        '
        'rbtPercent
        '
        Me.rbtPercent.AutoSize = True
        Me.rbtPercent.Location = New System.Drawing.Point(240, 159)
        Me.rbtPercent.Name = "rbtPercent"
        Me.rbtPercent.Size = New System.Drawing.Size(95, 20)
        Me.rbtPercent.TabIndex = 4
        Me.rbtPercent.Text = "Percentage"
        Me.rbtPercent.UseVisualStyleBackColor = True
        '
        'lblSchAmount
        '
        Me.lblSchAmount.AutoSize = True
        Me.lblSchAmount.Location = New System.Drawing.Point(430, 133)
        Me.lblSchAmount.Name = "lblSchAmount"
        Me.lblSchAmount.Size = New System.Drawing.Size(70, 16)
        Me.lblSchAmount.TabIndex = 288
        Me.lblSchAmount.Text = "Scheduled"
        '
        'txtSchAmount
        '
        Me.txtSchAmount.Enabled = False
        Me.txtSchAmount.Location = New System.Drawing.Point(505, 130)
        Me.txtSchAmount.Name = "txtSchAmount"
        Me.txtSchAmount.Size = New System.Drawing.Size(90, 21)
        Me.txtSchAmount.TabIndex = 289
        Me.txtSchAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnAdd)
        Me.GroupBox2.Controls.Add(Me.rbtAmount)
        Me.GroupBox2.Controls.Add(Me.rbtPercent)
        Me.GroupBox2.Controls.Add(Me.lblSchAmount)
        Me.GroupBox2.Controls.Add(Me.txtSchAmount)
        Me.GroupBox2.Controls.Add(Me.cboInstallment)
        Me.GroupBox2.Controls.Add(Me.btnPopMember)
        Me.GroupBox2.Controls.Add(Me.dgvAddorLess)
        Me.GroupBox2.Controls.Add(Me.lblName)
        Me.GroupBox2.Controls.Add(Me.txtName)
        Me.GroupBox2.Controls.Add(Me.lblMemNo)
        Me.GroupBox2.Controls.Add(Me.txtAmount)
        Me.GroupBox2.Controls.Add(Me.txtMembershipNo)
        Me.GroupBox2.Controls.Add(Me.lblAmount)
        Me.GroupBox2.Controls.Add(Me.lblFeesCategory)
        Me.GroupBox2.Controls.Add(Me.cboFees)
        Me.GroupBox2.Controls.Add(Me.txtFeesCtgy)
        Me.GroupBox2.Controls.Add(Me.lblFees)
        Me.GroupBox2.Controls.Add(Me.lblInstallment)
        Me.GroupBox2.Location = New System.Drawing.Point(4, -5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(607, 416)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.GhostWhite
        Me.btnAdd.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnAdd.Location = New System.Drawing.Point(490, 157)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(60, 25)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = False
        '
        'frmMemberFeesAddorLess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(614, 459)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMemberFeesAddorLess"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fees Add or Less - Member"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgvAddorLess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtFeesCtgy As System.Windows.Forms.TextBox
    Friend WithEvents lblFeesCategory As System.Windows.Forms.Label
    Friend WithEvents txtMembershipNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMemNo As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dgvAddorLess As System.Windows.Forms.DataGridView
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents cboFees As System.Windows.Forms.ComboBox
    Friend WithEvents lblFees As System.Windows.Forms.Label
    Friend WithEvents cboInstallment As System.Windows.Forms.ComboBox
    Friend WithEvents lblInstallment As System.Windows.Forms.Label
    Friend WithEvents btnPopMember As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents rbtAmount As System.Windows.Forms.RadioButton
    Friend WithEvents rbtPercent As System.Windows.Forms.RadioButton
    Friend WithEvents lblSchAmount As System.Windows.Forms.Label
    Friend WithEvents txtSchAmount As System.Windows.Forms.TextBox
End Class
