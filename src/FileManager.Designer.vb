Partial Class FileManager
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Clear As System.Windows.Forms.Label
    Friend WithEvents Open As System.Windows.Forms.Label
    Friend WithEvents Add As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Manager As System.Windows.Forms.Label
    Friend WithEvents FullView As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveAs As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Add = New System.Windows.Forms.Label
        Me.Delete = New System.Windows.Forms.Label
        Me.Open = New System.Windows.Forms.Label
        Me.SaveAs = New System.Windows.Forms.Label
        Me.Clear = New System.Windows.Forms.Label
        Me.FullView = New System.Windows.Forms.Label
        Me.Manager = New System.Windows.Forms.Label
        Me.SplitContainer1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListBox1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(320, 280)
        Me.SplitContainer1.SplitterDistance = 236
        Me.SplitContainer1.TabIndex = 0
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.IntegralHeight = False
        Me.ListBox1.TabIndex = 0
        Me.ListBox1.Name = "ListBox1"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Controls.Add(Me.Add)
        Me.FlowLayoutPanel1.Controls.Add(Me.Delete)
        Me.FlowLayoutPanel1.Controls.Add(Me.Open)
        Me.FlowLayoutPanel1.Controls.Add(Me.SaveAs)
        Me.FlowLayoutPanel1.Controls.Add(Me.Clear)
        Me.FlowLayoutPanel1.Controls.Add(Me.FullView)
        Me.FlowLayoutPanel1.Controls.Add(Me.Manager)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Add
        '
        Me.Add.AutoSize = True
        Me.Add.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Add.TabIndex = 0
        Me.Add.Text = "增加"
        Me.Add.Name = "Add"
        '
        'Delete
        '
        Me.Delete.AutoSize = True
        Me.Delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Delete.TabIndex = 1
        Me.Delete.Text = "删除"
        Me.Delete.Name = "Delete"
        '
        'Open
        '
        Me.Open.AutoSize = True
        Me.Open.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Open.TabIndex = 2
        Me.Open.Text = "打开"
        Me.Open.Name = "Open"
        '
        'SaveAs
        '
        Me.SaveAs.AutoSize = True
        Me.SaveAs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveAs.TabIndex = 3
        Me.SaveAs.Text = "另存为"
        Me.SaveAs.Name = "SaveAs"
        '
        'Clear
        '
        Me.Clear.AutoSize = True
        Me.Clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Clear.TabIndex = 4
        Me.Clear.Text = "清除"
        Me.Clear.Name = "Clear"
        '
        'FullView
        '
        Me.FullView.AutoSize = True
        Me.FullView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FullView.TabIndex = 5
        Me.FullView.Text = "完整路径"
        Me.FullView.Name = "FullView"
        '
        'Manager
        '
        Me.Manager.AutoSize = True
        Me.Manager.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Manager.TabIndex = 6
        Me.Manager.Text = "管理"
        Me.Manager.Name = "Manager"
        '
        'FileManager
        '
        Me.Size = New System.Drawing.Size(320, 280)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "FileManager"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
