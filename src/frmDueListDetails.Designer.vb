<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDueListDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDueListDetails))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbtNumber = New System.Windows.Forms.RadioButton
        Me.rbtName = New System.Windows.Forms.RadioButton
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.chkAvoidTerminatedMember = New System.Windows.Forms.CheckBox
        Me.btnView = New System.Windows.Forms.Button
        Me.chkFees = New System.Windows.Forms.CheckBox
        Me.ddlInstallment = New System.Windows.Forms.ComboBox
        Me.lblInstallment = New System.Windows.Forms.Label
        Me.ddlFees = New System.Windows.Forms.ComboBox
        Me.lblFees = New System.Windows.Forms.Label
        Me.ddlFeesCategory = New System.Windows.Forms.ComboBox
        Me.lblFeesCategory = New System.Windows.Forms.Label
        Me.rptViewerDueListDetail = New Microsoft.Reporting.WinForms.ReportViewer
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.btnRefresh)
        Me.GroupBox1.Controls.Add(Me.btnClose)
        Me.GroupBox1.Controls.Add(Me.chkAvoidTerminatedMember)
        Me.GroupBox1.Controls.Add(Me.btnView)
        Me.GroupBox1.Controls.Add(Me.chkFees)
        Me.GroupBox1.Controls.Add(Me.ddlInstallment)
        Me.GroupBox1.Controls.Add(Me.lblInstallment)
        Me.GroupBox1.Controls.Add(Me.ddlFees)
        Me.GroupBox1.Controls.Add(Me.lblFees)
        Me.GroupBox1.Controls.Add(Me.ddlFeesCategory)
        Me.GroupBox1.Controls.Add(Me.lblFeesCategory)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(940, 103)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtNumber)
        Me.GroupBox2.Controls.Add(Me.rbtName)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(677, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(250, 44)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sort By"
        '
        'rbtNumber
        '
        Me.rbtNumber.AutoSize = True
        Me.rbtNumber.Location = New System.Drawing.Point(78, 18)
        Me.rbtNumber.Name = "rbtNumber"
        Me.rbtNumber.Size = New System.Drawing.Size(152, 20)
        Me.rbtNumber.TabIndex = 6
        Me.rbtNumber.TabStop = True
        Me.rbtNumber.Text = "Membership Number"
        Me.rbtNumber.UseVisualStyleBackColor = True
        '
        'rbtName
        '
        Me.rbtName.AutoSize = True
        Me.rbtName.Location = New System.Drawing.Point(9, 17)
        Me.rbtName.Name = "rbtName"
        Me.rbtName.Size = New System.Drawing.Size(63, 20)
        Me.rbtName.TabIndex = 5
        Me.rbtName.TabStop = True
        Me.rbtName.Text = "Name"
        Me.rbtName.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.GhostWhite
        Me.btnRefresh.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(757, 62)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 30)
        Me.btnRefresh.TabIndex = 8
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
        Me.btnClose.Location = New System.Drawing.Point(853, 62)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "&Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'chkAvoidTerminatedMember
        '
        Me.chkAvoidTerminatedMember.AutoSize = True
        Me.chkAvoidTerminatedMember.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAvoidTerminatedMember.Location = New System.Drawing.Point(467, 59)
        Me.chkAvoidTerminatedMember.Name = "chkAvoidTerminatedMember"
        Me.chkAvoidTerminatedMember.Size = New System.Drawing.Size(187, 20)
        Me.chkAvoidTerminatedMember.TabIndex = 4
        Me.chkAvoidTerminatedMember.Text = "Avoid Terminated Member"
        Me.chkAvoidTerminatedMember.UseVisualStyleBackColor = True
        '
        'btnView
        '
        Me.btnView.BackColor = System.Drawing.Color.GhostWhite
        Me.btnView.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnView.ForeColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.btnView.Image = CType(resources.GetObject("btnView.Image"), System.Drawing.Image)
        Me.btnView.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnView.Location = New System.Drawing.Point(676, 62)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(75, 30)
        Me.btnView.TabIndex = 7
        Me.btnView.Text = "&View"
        Me.btnView.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnView.UseVisualStyleBackColor = False
        '
        'chkFees
        '
        Me.chkFees.AutoSize = True
        Me.chkFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFees.Location = New System.Drawing.Point(362, 59)
        Me.chkFees.Name = "chkFees"
        Me.chkFees.Size = New System.Drawing.Size(94, 20)
        Me.chkFees.TabIndex = 3
        Me.chkFees.Text = "Show Fees"
        Me.chkFees.UseVisualStyleBackColor = True
        '
        'ddlInstallment
        '
        Me.ddlInstallment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlInstallment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlInstallment.FormattingEnabled = True
        Me.ddlInstallment.Location = New System.Drawing.Point(118, 58)
        Me.ddlInstallment.Name = "ddlInstallment"
        Me.ddlInstallment.Size = New System.Drawing.Size(223, 23)
        Me.ddlInstallment.TabIndex = 1
        '
        'lblInstallment
        '
        Me.lblInstallment.AutoSize = True
        Me.lblInstallment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstallment.Location = New System.Drawing.Point(11, 61)
        Me.lblInstallment.Name = "lblInstallment"
        Me.lblInstallment.Size = New System.Drawing.Size(100, 16)
        Me.lblInstallment.TabIndex = 11
        Me.lblInstallment.Text = "Installment upto"
        '
        'ddlFees
        '
        Me.ddlFees.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlFees.FormattingEnabled = True
        Me.ddlFees.Location = New System.Drawing.Point(423, 27)
        Me.ddlFees.Name = "ddlFees"
        Me.ddlFees.Size = New System.Drawing.Size(231, 23)
        Me.ddlFees.TabIndex = 2
        '
        'lblFees
        '
        Me.lblFees.AutoSize = True
        Me.lblFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFees.Location = New System.Drawing.Point(362, 30)
        Me.lblFees.Name = "lblFees"
        Me.lblFees.Size = New System.Drawing.Size(39, 16)
        Me.lblFees.TabIndex = 12
        Me.lblFees.Text = "Fees"
        '
        'ddlFeesCategory
        '
        Me.ddlFeesCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlFeesCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlFeesCategory.FormattingEnabled = True
        Me.ddlFeesCategory.Location = New System.Drawing.Point(118, 27)
        Me.ddlFeesCategory.Name = "ddlFeesCategory"
        Me.ddlFeesCategory.Size = New System.Drawing.Size(222, 23)
        Me.ddlFeesCategory.TabIndex = 0
        '
        'lblFeesCategory
        '
        Me.lblFeesCategory.AutoSize = True
        Me.lblFeesCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeesCategory.Location = New System.Drawing.Point(11, 30)
        Me.lblFeesCategory.Name = "lblFeesCategory"
        Me.lblFeesCategory.Size = New System.Drawing.Size(97, 16)
        Me.lblFeesCategory.TabIndex = 10
        Me.lblFeesCategory.Text = "Fees Category"
        '
        'rptViewerDueListDetail
        '
        Me.rptViewerDueListDetail.Location = New System.Drawing.Point(5, 110)
        Me.rptViewerDueListDetail.Name = "rptViewerDueListDetail"
        Me.rptViewerDueListDetail.ServerReport.BearerToken = Nothing
        Me.rptViewerDueListDetail.Size = New System.Drawing.Size(943, 444)
        Me.rptViewerDueListDetail.TabIndex = 12
        Me.rptViewerDueListDetail.TabStop = False
        '
        'frmDueListDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(949, 558)
        Me.Controls.Add(Me.rptViewerDueListDetail)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmDueListDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Due List Details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblFeesCategory As System.Windows.Forms.Label
    Friend WithEvents ddlFeesCategory As System.Windows.Forms.ComboBox
    Friend WithEvents ddlFees As System.Windows.Forms.ComboBox
    Friend WithEvents lblFees As System.Windows.Forms.Label
    Friend WithEvents ddlInstallment As System.Windows.Forms.ComboBox
    Friend WithEvents lblInstallment As System.Windows.Forms.Label
    Friend WithEvents chkFees As System.Windows.Forms.CheckBox
    Friend WithEvents rptViewerDueListDetail As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents chkAvoidTerminatedMember As System.Windows.Forms.CheckBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtNumber As System.Windows.Forms.RadioButton
    Friend WithEvents rbtName As System.Windows.Forms.RadioButton
End Class
