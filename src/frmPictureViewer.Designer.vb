<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmPictureViewer
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureViewer1 As Evvivia.PictureViewer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureViewer1 = New Evvivia.PictureViewer
        Me.SuspendLayout()
        '
        'PictureViewer1
        '
        Me.PictureViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureViewer1.TabIndex = 0
        Me.PictureViewer1.Name = "PictureViewer1"
        '
        'frmPictureViewer
        '
        Me.ClientSize = New System.Drawing.Size(400, 360)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "附件"
        Me.Controls.Add(Me.PictureViewer1)
        Me.Name = "frmPictureViewer"
        Me.ResumeLayout(False)
    End Sub
End Class
