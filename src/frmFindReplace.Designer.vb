Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindReplace
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ContentFind As System.Windows.Forms.ComboBox
    Friend WithEvents FindNext As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ColList As System.Windows.Forms.ComboBox
    Friend WithEvents CaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MatchMode As System.Windows.Forms.ComboBox
    Friend WithEvents cmdReplace As System.Windows.Forms.Button
    Friend WithEvents ContentReplace As System.Windows.Forms.ComboBox
    Friend WithEvents ReplaceMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdReplaceAll As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.ContentFind = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.ColList = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.MatchMode = New System.Windows.Forms.ComboBox
        Me.CaseSensitive = New System.Windows.Forms.CheckBox
        Me.FindNext = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.ContentReplace = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.ReplaceMode = New System.Windows.Forms.ComboBox
        Me.cmdReplace = New System.Windows.Forms.Button
        Me.cmdReplaceAll = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "查找内容："
        '
        'ContentFind
        '
        Me.ContentFind.Location = New System.Drawing.Point(90, 12)
        Me.ContentFind.Name = "ContentFind"
        Me.ContentFind.Size = New System.Drawing.Size(230, 20)
        Me.ContentFind.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "查找范围："
        '
        'ColList
        '
        Me.ColList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColList.Location = New System.Drawing.Point(90, 40)
        Me.ColList.Name = "ColList"
        Me.ColList.Size = New System.Drawing.Size(230, 20)
        Me.ColList.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "匹配方式："
        '
        'MatchMode
        '
        Me.MatchMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MatchMode.Items.AddRange(New Object() {"包含", "等于", "开头是", "结尾是"})
        Me.MatchMode.Location = New System.Drawing.Point(90, 68)
        Me.MatchMode.Name = "MatchMode"
        Me.MatchMode.Size = New System.Drawing.Size(230, 20)
        Me.MatchMode.TabIndex = 5
        '
        'CaseSensitive
        '
        Me.CaseSensitive.Location = New System.Drawing.Point(90, 96)
        Me.CaseSensitive.Name = "CaseSensitive"
        Me.CaseSensitive.Size = New System.Drawing.Size(100, 16)
        Me.CaseSensitive.TabIndex = 6
        Me.CaseSensitive.Text = "区分大小写"
        '
        'FindNext
        '
        Me.FindNext.Location = New System.Drawing.Point(330, 10)
        Me.FindNext.Name = "FindNext"
        Me.FindNext.Size = New System.Drawing.Size(90, 23)
        Me.FindNext.TabIndex = 7
        Me.FindNext.Text = "查找下一个"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(330, 39)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "关闭"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "替换为："
        '
        'ContentReplace
        '
        Me.ContentReplace.Location = New System.Drawing.Point(90, 167)
        Me.ContentReplace.Name = "ContentReplace"
        Me.ContentReplace.Size = New System.Drawing.Size(230, 20)
        Me.ContentReplace.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "替换方式："
        '
        'ReplaceMode
        '
        Me.ReplaceMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReplaceMode.Items.AddRange(New Object() {"替换匹配的内容", "替换整个单元格"})
        Me.ReplaceMode.Location = New System.Drawing.Point(90, 195)
        Me.ReplaceMode.Name = "ReplaceMode"
        Me.ReplaceMode.Size = New System.Drawing.Size(230, 20)
        Me.ReplaceMode.TabIndex = 12
        '
        'cmdReplace
        '
        Me.cmdReplace.Location = New System.Drawing.Point(330, 165)
        Me.cmdReplace.Name = "cmdReplace"
        Me.cmdReplace.Size = New System.Drawing.Size(90, 23)
        Me.cmdReplace.TabIndex = 13
        Me.cmdReplace.Text = "替换"
        '
        'cmdReplaceAll
        '
        Me.cmdReplaceAll.Location = New System.Drawing.Point(330, 194)
        Me.cmdReplaceAll.Name = "cmdReplaceAll"
        Me.cmdReplaceAll.Size = New System.Drawing.Size(90, 23)
        Me.cmdReplaceAll.TabIndex = 14
        Me.cmdReplaceAll.Text = "全部替换"
        '
        'frmFindReplace
        '
        Me.AcceptButton = Me.FindNext
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(432, 232)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ContentFind)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ColList)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.MatchMode)
        Me.Controls.Add(Me.CaseSensitive)
        Me.Controls.Add(Me.FindNext)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ContentReplace)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ReplaceMode)
        Me.Controls.Add(Me.cmdReplace)
        Me.Controls.Add(Me.cmdReplaceAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindReplace"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "查找和替换"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
