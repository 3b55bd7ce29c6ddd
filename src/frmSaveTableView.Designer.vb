<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveTableView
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSort As System.Windows.Forms.CheckBox
    Friend WithEvents ChkColPosition As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilter As System.Windows.Forms.CheckBox
    Friend WithEvents ChkPrintInfo As System.Windows.Forms.CheckBox
    Friend WithEvents ChkColVisible As System.Windows.Forms.CheckBox
    Friend WithEvents chkColWidth As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkMerge As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubtotal As System.Windows.Forms.CheckBox
    Friend WithEvents chkRowHeight As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSort = New System.Windows.Forms.CheckBox()
        Me.chkFilter = New System.Windows.Forms.CheckBox()
        Me.ChkColPosition = New System.Windows.Forms.CheckBox()
        Me.ChkColVisible = New System.Windows.Forms.CheckBox()
        Me.chkColWidth = New System.Windows.Forms.CheckBox()
        Me.ChkPrintInfo = New System.Windows.Forms.CheckBox()
        Me.chkMerge = New System.Windows.Forms.CheckBox()
        Me.chkSubtotal = New System.Windows.Forms.CheckBox()
        Me.chkRowHeight = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "视图名称:"
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(83, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(205, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(12, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(276, 140)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.Text = "保存内容"
        '
        'chkSort
        '
        Me.chkSort.AutoSize = True
        Me.chkSort.Checked = True
        Me.chkSort.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSort.Location = New System.Drawing.Point(12, 22)
        Me.chkSort.Name = "chkSort"
        Me.chkSort.Size = New System.Drawing.Size(48, 16)
        Me.chkSort.TabIndex = 3
        Me.chkSort.Text = "排序"
        '
        'chkFilter
        '
        Me.chkFilter.AutoSize = True
        Me.chkFilter.Checked = True
        Me.chkFilter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFilter.Location = New System.Drawing.Point(100, 22)
        Me.chkFilter.Name = "chkFilter"
        Me.chkFilter.Size = New System.Drawing.Size(48, 16)
        Me.chkFilter.TabIndex = 4
        Me.chkFilter.Text = "筛选"
        '
        'ChkColPosition
        '
        Me.ChkColPosition.AutoSize = True
        Me.ChkColPosition.Checked = True
        Me.ChkColPosition.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkColPosition.Location = New System.Drawing.Point(188, 22)
        Me.ChkColPosition.Name = "ChkColPosition"
        Me.ChkColPosition.Size = New System.Drawing.Size(60, 16)
        Me.ChkColPosition.TabIndex = 5
        Me.ChkColPosition.Text = "列位置"
        '
        'ChkColVisible
        '
        Me.ChkColVisible.AutoSize = True
        Me.ChkColVisible.Checked = True
        Me.ChkColVisible.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkColVisible.Location = New System.Drawing.Point(12, 52)
        Me.ChkColVisible.Name = "ChkColVisible"
        Me.ChkColVisible.Size = New System.Drawing.Size(72, 16)
        Me.ChkColVisible.TabIndex = 6
        Me.ChkColVisible.Text = "列的显示"
        '
        'chkColWidth
        '
        Me.chkColWidth.AutoSize = True
        Me.chkColWidth.Checked = True
        Me.chkColWidth.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkColWidth.Location = New System.Drawing.Point(100, 52)
        Me.chkColWidth.Name = "chkColWidth"
        Me.chkColWidth.Size = New System.Drawing.Size(48, 16)
        Me.chkColWidth.TabIndex = 7
        Me.chkColWidth.Text = "列宽"
        '
        'ChkPrintInfo
        '
        Me.ChkPrintInfo.AutoSize = True
        Me.ChkPrintInfo.Location = New System.Drawing.Point(188, 52)
        Me.ChkPrintInfo.Name = "ChkPrintInfo"
        Me.ChkPrintInfo.Size = New System.Drawing.Size(72, 16)
        Me.ChkPrintInfo.TabIndex = 8
        Me.ChkPrintInfo.Text = "打印设置"
        '
        'chkMerge
        '
        Me.chkMerge.AutoSize = True
        Me.chkMerge.Location = New System.Drawing.Point(12, 82)
        Me.chkMerge.Name = "chkMerge"
        Me.chkMerge.Size = New System.Drawing.Size(72, 16)
        Me.chkMerge.TabIndex = 9
        Me.chkMerge.Text = "合并设置"
        '
        'chkSubtotal
        '
        Me.chkSubtotal.AutoSize = True
        Me.chkSubtotal.Location = New System.Drawing.Point(100, 82)
        Me.chkSubtotal.Name = "chkSubtotal"
        Me.chkSubtotal.Size = New System.Drawing.Size(72, 16)
        Me.chkSubtotal.TabIndex = 10
        Me.chkSubtotal.Text = "小计设置"
        '
        'chkRowHeight
        '
        Me.chkRowHeight.AutoSize = True
        Me.chkRowHeight.Location = New System.Drawing.Point(188, 82)
        Me.chkRowHeight.Name = "chkRowHeight"
        Me.chkRowHeight.Size = New System.Drawing.Size(48, 16)
        Me.chkRowHeight.TabIndex = 11
        Me.chkRowHeight.Text = "行高"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(132, 195)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(213, 195)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "取消"
        Me.GroupBox1.Controls.Add(Me.chkSort)
        Me.GroupBox1.Controls.Add(Me.chkFilter)
        Me.GroupBox1.Controls.Add(Me.ChkColPosition)
        Me.GroupBox1.Controls.Add(Me.ChkColVisible)
        Me.GroupBox1.Controls.Add(Me.chkColWidth)
        Me.GroupBox1.Controls.Add(Me.ChkPrintInfo)
        Me.GroupBox1.Controls.Add(Me.chkMerge)
        Me.GroupBox1.Controls.Add(Me.chkSubtotal)
        Me.GroupBox1.Controls.Add(Me.chkRowHeight)
        '
        'frmSaveTableView
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(300, 230)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaveTableView"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "保存视图"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
