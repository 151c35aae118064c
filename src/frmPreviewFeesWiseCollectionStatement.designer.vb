<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreviewFeesWiseCollectionStatement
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
        Me.rptViewerFeesCollectionStatement = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.SuspendLayout()
        '
        'rptViewerFeesCollectionStatement
        '
        Me.rptViewerFeesCollectionStatement.Location = New System.Drawing.Point(1, 1)
        Me.rptViewerFeesCollectionStatement.Name = "rptViewerFeesCollectionStatement"
        Me.rptViewerFeesCollectionStatement.Size = New System.Drawing.Size(949, 552)
        Me.rptViewerFeesCollectionStatement.TabIndex = 4
        '
        'frmPreviewFeesWiseCollectionStatement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(949, 554)
        Me.Controls.Add(Me.rptViewerFeesCollectionStatement)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmPreviewFeesWiseCollectionStatement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preview"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rptViewerFeesCollectionStatement As Microsoft.Reporting.WinForms.ReportViewer
End Class
