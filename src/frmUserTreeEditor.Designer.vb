<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUserTreeEditor
    Inherits Evvivia.frmTreeEditor

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnSaveAs As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnSaveAs = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnOpen
        '
        Me.btnOpen.Location = New System.Drawing.Point(272, 200)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(80, 25)
        Me.btnOpen.TabIndex = 7
        Me.btnOpen.Text = "打开"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(272, 229)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 25)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "保存"
        '
        'btnSaveAs
        '
        Me.btnSaveAs.Location = New System.Drawing.Point(272, 258)
        Me.btnSaveAs.Name = "btnSaveAs"
        Me.btnSaveAs.Size = New System.Drawing.Size(80, 25)
        Me.btnSaveAs.TabIndex = 9
        Me.btnSaveAs.Text = "另存为"
        '
        'frmUserTreeEditor
        '
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnSaveAs)
        Me.Name = "frmUserTreeEditor"
        Me.Text = "节点文件"
        Me.ResumeLayout(False)
    End Sub
End Class
