<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMemberwise_DCB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMemberwise_DCB))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtMembershipNo = New System.Windows.Forms.TextBox
        Me.btnPopMember = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblName = New System.Windows.Forms.Label
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.cboFees = New System.Windows.Forms.ComboBox
        Me.lblFees = New System.Windows.Forms.Label
        Me.cboFeesCategory = New System.Windows.Forms.ComboBox
        Me.cboMemberType = New System.Windows.Forms.ComboBox
        Me.lblFee = New System.Windows.Forms.Label
        Me.lblMemberType = New System.Windows.Forms.Label
        Me.dtpDateUpto = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.rvMemberwiseDCB = New Microsoft.Reporting.WinForms.ReportViewer
        Me.pnlCustom = New System.Windows.Forms.Panel
        Me.chkCustomSelectAll = New System.Windows.Forms.CheckBox
        Me.btnCustomCancel = New System.Windows.Forms.Button
        Me.btnCustomOK = New System.Windows.Forms.Button
        Me.lstCustom = New System.Windows.Forms.ListView
        Me.chkShowFine = New System.Windows.Forms.CheckBox
        Me.chkShowDiscount = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.pnlCustom.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkShowDiscount)
        Me.GroupBox1.Controls.Add(Me.chkShowFine)
        Me.GroupBox1.Controls.Add(Me.txtMembershipNo)
        Me.GroupBox1.Controls.Add(Me.btnPopMember)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtName)
        Me.GroupBox1.Controls.Add(Me.lblName)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Controls.Add(Me.btnView)
        Me.GroupBox1.Controls.Add(Me.cboFees)
        Me.GroupBox1.Controls.Add(Me.lblFees)
        Me.GroupBox1.Controls.Add(Me.cboFeesCategory)
        Me.GroupBox1.Controls.Add(Me.cboMemberType)
        Me.GroupBox1.Controls.Add(Me.lblFee)
        Me.GroupBox1.Controls.Add(Me.lblMemberType)
        Me.GroupBox1.Controls.Add(Me.dtpDateUpto)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(1, -6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(912, 103)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txtMembershipNo
        '
        Me.txtMembershipNo.Location = New System.Drawing.Point(427, 73)
        Me.txtMembershipNo.Name = "txtMembershipNo"
        Me.txtMembershipNo.ReadOnly = True
        Me.txtMembershipNo.Size = New System.Drawing.Size(153, 22)
        Me.txtMembershipNo.TabIndex = 294
        Me.txtMembershipNo.TabStop = False
        '
        'btnPopMember
        '
        Me.btnPopMember.BackColor = System.Drawing.Color.GhostWhite
        Me.btnPopMember.Image = CType(resources.GetObject("btnPopMember.Image"), System.Drawing.Image)
        Me.btnPopMember.Location = New System.Drawing.Point(621, 44)
        Me.btnPopMember.Name = "btnPopMember"
        Me.btnPopMember.Size = New System.Drawing.Size(26, 23)
        Me.btnPopMember.TabIndex = 5
        Me.btnPopMember.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(318, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 16)
        Me.Label1.TabIndex = 293
        Me.Label1.Text = "Membership No."
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(427, 45)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(193, 22)
        Me.txtName.TabIndex = 291
        Me.txtName.TabStop = False
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Location = New System.Drawing.Point(318, 47)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(45, 16)
        Me.lblName.TabIndex = 290
        Me.lblName.Text = "Name"
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(737, 66)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 30)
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
        Me.btnClose.Location = New System.Drawing.Point(830, 66)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(73, 30)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.GhostWhite
        Me.btnView.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnView.Location = New System.Drawing.Point(660, 66)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 30)
        Me.btnView.TabIndex = 8
        Me.btnView.Text = "&View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnView.UseVisualStyleBackColor = False
        '
        'cboFees
        '
        Me.cboFees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFees.FormattingEnabled = True
        Me.cboFees.Location = New System.Drawing.Point(427, 15)
        Me.cboFees.Name = "cboFees"
        Me.cboFees.Size = New System.Drawing.Size(193, 24)
        Me.cboFees.TabIndex = 4
        '
        'lblFees
        '
        Me.lblFees.AutoSize = True
        Me.lblFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFees.Location = New System.Drawing.Point(318, 18)
        Me.lblFees.Name = "lblFees"
        Me.lblFees.Size = New System.Drawing.Size(39, 16)
        Me.lblFees.TabIndex = 289
        Me.lblFees.Text = "Fees"
        '
        'cboFeesCategory
        '
        Me.cboFeesCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFeesCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFeesCategory.FormattingEnabled = True
        Me.cboFeesCategory.Location = New System.Drawing.Point(109, 43)
        Me.cboFeesCategory.Name = "cboFeesCategory"
        Me.cboFeesCategory.Size = New System.Drawing.Size(193, 24)
        Me.cboFeesCategory.TabIndex = 2
        '
        'cboMemberType
        '
        Me.cboMemberType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMemberType.FormattingEnabled = True
        Me.cboMemberType.Location = New System.Drawing.Point(109, 72)
        Me.cboMemberType.Name = "cboMemberType"
        Me.cboMemberType.Size = New System.Drawing.Size(193, 24)
        Me.cboMemberType.TabIndex = 3
        '
        'lblFee
        '
        Me.lblFee.AutoSize = True
        Me.lblFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFee.Location = New System.Drawing.Point(9, 47)
        Me.lblFee.Name = "lblFee"
        Me.lblFee.Size = New System.Drawing.Size(97, 16)
        Me.lblFee.TabIndex = 53
        Me.lblFee.Text = "Fees Category"
        '
        'lblMemberType
        '
        Me.lblMemberType.AutoSize = True
        Me.lblMemberType.Location = New System.Drawing.Point(9, 76)
        Me.lblMemberType.Name = "lblMemberType"
        Me.lblMemberType.Size = New System.Drawing.Size(93, 16)
        Me.lblMemberType.TabIndex = 51
        Me.lblMemberType.Text = "Member Type"
        '
        'dtpDateUpto
        '
        Me.dtpDateUpto.Checked = False
        Me.dtpDateUpto.CustomFormat = "dd/MMM/yyyy"
        Me.dtpDateUpto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDateUpto.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateUpto.Location = New System.Drawing.Point(109, 15)
        Me.dtpDateUpto.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDateUpto.MinimumSize = New System.Drawing.Size(4, 23)
        Me.dtpDateUpto.Name = "dtpDateUpto"
        Me.dtpDateUpto.Size = New System.Drawing.Size(142, 23)
        Me.dtpDateUpto.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 16)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "Date Upto"
        '
        'rvMemberwiseDCB
        '
        Me.rvMemberwiseDCB.Location = New System.Drawing.Point(4, 100)
        Me.rvMemberwiseDCB.Name = "rvMemberwiseDCB"
        Me.rvMemberwiseDCB.ServerReport.BearerToken = Nothing
        Me.rvMemberwiseDCB.Size = New System.Drawing.Size(909, 388)
        Me.rvMemberwiseDCB.TabIndex = 363
        Me.rvMemberwiseDCB.TabStop = False
        '
        'pnlCustom
        '
        Me.pnlCustom.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.pnlCustom.Controls.Add(Me.chkCustomSelectAll)
        Me.pnlCustom.Controls.Add(Me.btnCustomCancel)
        Me.pnlCustom.Controls.Add(Me.btnCustomOK)
        Me.pnlCustom.Controls.Add(Me.lstCustom)
        Me.pnlCustom.Location = New System.Drawing.Point(337, 141)
        Me.pnlCustom.Name = "pnlCustom"
        Me.pnlCustom.Size = New System.Drawing.Size(238, 208)
        Me.pnlCustom.TabIndex = 364
        '
        'chkCustomSelectAll
        '
        Me.chkCustomSelectAll.AutoSize = True
        Me.chkCustomSelectAll.Location = New System.Drawing.Point(6, 157)
        Me.chkCustomSelectAll.Name = "chkCustomSelectAll"
        Me.chkCustomSelectAll.Size = New System.Drawing.Size(83, 20)
        Me.chkCustomSelectAll.TabIndex = 1
        Me.chkCustomSelectAll.Text = "Select All"
        Me.chkCustomSelectAll.UseVisualStyleBackColor = True
        '
        'btnCustomCancel
        '
        Me.btnCustomCancel.BackColor = System.Drawing.Color.GhostWhite
        Me.btnCustomCancel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCustomCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnCustomCancel.Image = CType(resources.GetObject("btnCustomCancel.Image"), System.Drawing.Image)
        Me.btnCustomCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCustomCancel.Location = New System.Drawing.Point(154, 179)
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
        Me.btnCustomOK.Location = New System.Drawing.Point(93, 179)
        Me.btnCustomOK.Name = "btnCustomOK"
        Me.btnCustomOK.Size = New System.Drawing.Size(59, 25)
        Me.btnCustomOK.TabIndex = 2
        Me.btnCustomOK.Text = "&OK"
        Me.btnCustomOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCustomOK.UseVisualStyleBackColor = False
        '
        'lstCustom
        '
        Me.lstCustom.Location = New System.Drawing.Point(3, 1)
        Me.lstCustom.Name = "lstCustom"
        Me.lstCustom.Size = New System.Drawing.Size(233, 149)
        Me.lstCustom.TabIndex = 0
        Me.lstCustom.UseCompatibleStateImageBehavior = False
        '
        'chkShowFine
        '
        Me.chkShowFine.AutoSize = True
        Me.chkShowFine.Location = New System.Drawing.Point(660, 14)
        Me.chkShowFine.Name = "chkShowFine"
        Me.chkShowFine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowFine.Size = New System.Drawing.Size(89, 20)
        Me.chkShowFine.TabIndex = 6
        Me.chkShowFine.Text = "Show Fine"
        Me.chkShowFine.UseVisualStyleBackColor = True
        '
        'chkShowDiscount
        '
        Me.chkShowDiscount.AutoSize = True
        Me.chkShowDiscount.Location = New System.Drawing.Point(660, 40)
        Me.chkShowDiscount.Name = "chkShowDiscount"
        Me.chkShowDiscount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowDiscount.Size = New System.Drawing.Size(115, 20)
        Me.chkShowDiscount.TabIndex = 7
        Me.chkShowDiscount.Text = "Show Discount"
        Me.chkShowDiscount.UseVisualStyleBackColor = True
        '
        'frmMemberwise_DCB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(918, 490)
        Me.Controls.Add(Me.pnlCustom)
        Me.Controls.Add(Me.rvMemberwiseDCB)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmMemberwise_DCB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Member-wise DCB"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnlCustom.ResumeLayout(False)
        Me.pnlCustom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDateUpto As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboFeesCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cboMemberType As System.Windows.Forms.ComboBox
    Friend WithEvents lblFee As System.Windows.Forms.Label
    Friend WithEvents lblMemberType As System.Windows.Forms.Label
    Friend WithEvents cboFees As System.Windows.Forms.ComboBox
    Friend WithEvents lblFees As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents rvMemberwiseDCB As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents pnlCustom As System.Windows.Forms.Panel
    Friend WithEvents chkCustomSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnCustomCancel As System.Windows.Forms.Button
    Friend WithEvents btnCustomOK As System.Windows.Forms.Button
    Friend WithEvents lstCustom As System.Windows.Forms.ListView
    Friend WithEvents txtMembershipNo As System.Windows.Forms.TextBox
    Friend WithEvents btnPopMember As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents chkShowDiscount As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowFine As System.Windows.Forms.CheckBox
End Class
