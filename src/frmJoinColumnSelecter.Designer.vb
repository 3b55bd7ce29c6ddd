Option Compare Text
Imports C1.Win.C1Input
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJoinColumnSelecter
    Inherits DropDownForm

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tre As System.Windows.Forms.TreeView
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tre = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'tre
        '
        Me.tre.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tre.Location = New System.Drawing.Point(0, 0)
        Me.tre.Name = "tre"
        Me.tre.Size = New System.Drawing.Size(200, 180)
        Me.tre.TabIndex = 0
        '
        'frmJoinColumnSelecter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 180)
        Me.Controls.Add(Me.tre)
        Me.Name = "frmJoinColumnSelecter"
        Me.Text = "frmJoinColumnSelecter"
        Me.ResumeLayout(False)
    End Sub
End Class
