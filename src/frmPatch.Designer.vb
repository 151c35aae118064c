<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPatch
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
        Me.btnPatch = New System.Windows.Forms.Button()
        Me.RtbMessage = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'btnPatch
        '
        Me.btnPatch.Location = New System.Drawing.Point(346, 225)
        Me.btnPatch.Name = "btnPatch"
        Me.btnPatch.Size = New System.Drawing.Size(113, 30)
        Me.btnPatch.TabIndex = 0
        Me.btnPatch.Text = "&Patch"
        Me.btnPatch.UseVisualStyleBackColor = True
        '
        'RtbMessage
        '
        Me.RtbMessage.Location = New System.Drawing.Point(-1, 0)
        Me.RtbMessage.Name = "RtbMessage"
        Me.RtbMessage.Size = New System.Drawing.Size(464, 219)
        Me.RtbMessage.TabIndex = 1
        Me.RtbMessage.Text = ""
        '
        'frmPatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(213, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(464, 258)
        Me.Controls.Add(Me.RtbMessage)
        Me.Controls.Add(Me.btnPatch)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmPatch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Patch"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPatch As System.Windows.Forms.Button
    Friend WithEvents RtbMessage As System.Windows.Forms.RichTextBox
End Class
