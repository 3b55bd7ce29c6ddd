Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDropTree
    Inherits C1.Win.C1Input.DropDownForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    'Windows 窗体设计器所需要的
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(200, 240)
        Me.TreeView1.TabIndex = 0
        '
        'frmDropTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 240)
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "frmDropTree"
        Me.Text = "frmDropTree"
        Me.ResumeLayout(False)
    End Sub

End Class
