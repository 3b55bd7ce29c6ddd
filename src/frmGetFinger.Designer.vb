<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetFinger
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.info = New System.Windows.Forms.Label()
        Me.zk = New AxZKFPEngXControl.AxZKFPEngX()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(152, 180)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'info
        '
        Me.info.Location = New System.Drawing.Point(12, 200)
        Me.info.Name = "info"
        Me.info.Size = New System.Drawing.Size(152, 20)
        Me.info.TabIndex = 1
        Me.info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'zk
        '
        Me.zk.Location = New System.Drawing.Point(140, 12)
        Me.zk.Name = "zk"
        Me.zk.Size = New System.Drawing.Size(24, 24)
        Me.zk.TabIndex = 2
        Me.zk.Visible = False
        '
        'frmGetFinger
        '
        Me.ClientSize = New System.Drawing.Size(176, 228)
        Me.Controls.Add(Me.zk)
        Me.Controls.Add(Me.info)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGetFinger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "采集指纹"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents info As System.Windows.Forms.Label
    Friend WithEvents zk As AxZKFPEngXControl.AxZKFPEngX

End Class
