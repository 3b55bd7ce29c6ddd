#Region "ViewPicture 设计器"
Partial Class PictureViewer
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PrevRecord As System.Windows.Forms.Label
    Friend WithEvents NextRecord As System.Windows.Forms.Label
    Friend WithEvents Add As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Label
    Friend WithEvents Open As System.Windows.Forms.Label
    Friend WithEvents PictureSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents C1PictureBox1 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents Clear As System.Windows.Forms.Label
    Friend WithEvents Full As System.Windows.Forms.Label
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Manager As System.Windows.Forms.Label
    Friend WithEvents Stretch As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveAs As System.Windows.Forms.Label


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer = New System.Windows.Forms.SplitContainer
        Me.PictureSplitContainer = New System.Windows.Forms.SplitContainer
        Me.C1PictureBox1 = New C1.Win.C1Input.C1PictureBox
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.PrevRecord = New System.Windows.Forms.Label
        Me.NextRecord = New System.Windows.Forms.Label
        Me.Add = New System.Windows.Forms.Label
        Me.Delete = New System.Windows.Forms.Label
        Me.Open = New System.Windows.Forms.Label
        Me.SaveAs = New System.Windows.Forms.Label
        Me.Clear = New System.Windows.Forms.Label
        Me.Full = New System.Windows.Forms.Label
        Me.Stretch = New System.Windows.Forms.Label
        Me.Manager = New System.Windows.Forms.Label
        Me.SplitContainer.SuspendLayout()
        Me.PictureSplitContainer.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer
        '
        Me.SplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer.Panel1.Controls.Add(Me.PictureSplitContainer)
        Me.SplitContainer.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer.Size = New System.Drawing.Size(320, 280)
        Me.SplitContainer.SplitterDistance = 236
        Me.SplitContainer.TabIndex = 0
        Me.SplitContainer.Name = "SplitContainer"
        '
        'PictureSplitContainer
        '
        Me.PictureSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.PictureSplitContainer.Panel1.Controls.Add(Me.C1PictureBox1)
        Me.PictureSplitContainer.Panel2.Controls.Add(Me.FlowLayoutPanel2)
        Me.PictureSplitContainer.Size = New System.Drawing.Size(320, 236)
        Me.PictureSplitContainer.SplitterDistance = 220
        Me.PictureSplitContainer.TabIndex = 0
        Me.PictureSplitContainer.Name = "PictureSplitContainer"
        '
        'C1PictureBox1
        '
        Me.C1PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.C1PictureBox1.TabIndex = 0
        Me.C1PictureBox1.TabStop = False
        Me.C1PictureBox1.Name = "C1PictureBox1"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel2.AutoScroll = True
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel2.TabIndex = 0
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.TabIndex = 0
        Me.Panel2.Name = "Panel2"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Controls.Add(Me.PrevRecord)
        Me.FlowLayoutPanel1.Controls.Add(Me.NextRecord)
        Me.FlowLayoutPanel1.Controls.Add(Me.Add)
        Me.FlowLayoutPanel1.Controls.Add(Me.Delete)
        Me.FlowLayoutPanel1.Controls.Add(Me.Open)
        Me.FlowLayoutPanel1.Controls.Add(Me.SaveAs)
        Me.FlowLayoutPanel1.Controls.Add(Me.Clear)
        Me.FlowLayoutPanel1.Controls.Add(Me.Full)
        Me.FlowLayoutPanel1.Controls.Add(Me.Stretch)
        Me.FlowLayoutPanel1.Controls.Add(Me.Manager)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'PrevRecord
        '
        Me.PrevRecord.AutoSize = True
        Me.PrevRecord.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PrevRecord.TabIndex = 0
        Me.PrevRecord.Text = "上一条"
        Me.PrevRecord.Name = "PrevRecord"
        '
        'NextRecord
        '
        Me.NextRecord.AutoSize = True
        Me.NextRecord.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NextRecord.TabIndex = 1
        Me.NextRecord.Text = "下一条"
        Me.NextRecord.Name = "NextRecord"
        '
        'Add
        '
        Me.Add.AutoSize = True
        Me.Add.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Add.TabIndex = 2
        Me.Add.Text = "增加"
        Me.Add.Name = "Add"
        '
        'Delete
        '
        Me.Delete.AutoSize = True
        Me.Delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Delete.TabIndex = 3
        Me.Delete.Text = "删除"
        Me.Delete.Name = "Delete"
        '
        'Open
        '
        Me.Open.AutoSize = True
        Me.Open.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Open.TabIndex = 4
        Me.Open.Text = "打开"
        Me.Open.Name = "Open"
        '
        'SaveAs
        '
        Me.SaveAs.AutoSize = True
        Me.SaveAs.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveAs.TabIndex = 5
        Me.SaveAs.Text = "另存为"
        Me.SaveAs.Name = "SaveAs"
        '
        'Clear
        '
        Me.Clear.AutoSize = True
        Me.Clear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Clear.TabIndex = 6
        Me.Clear.Text = "清除"
        Me.Clear.Name = "Clear"
        '
        'Full
        '
        Me.Full.AutoSize = True
        Me.Full.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Full.TabIndex = 7
        Me.Full.Text = "原始大小"
        Me.Full.Name = "Full"
        '
        'Stretch
        '
        Me.Stretch.AutoSize = True
        Me.Stretch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Stretch.TabIndex = 8
        Me.Stretch.Text = "拉伸"
        Me.Stretch.Name = "Stretch"
        '
        'Manager
        '
        Me.Manager.AutoSize = True
        Me.Manager.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Manager.TabIndex = 9
        Me.Manager.Text = "管理"
        Me.Manager.Name = "Manager"
        '
        'PictureViewer
        '
        Me.Size = New System.Drawing.Size(320, 280)
        Me.Controls.Add(Me.SplitContainer)
        Me.Name = "PictureViewer"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PictureSplitContainer.ResumeLayout(False)
        Me.SplitContainer.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class

#End Region
