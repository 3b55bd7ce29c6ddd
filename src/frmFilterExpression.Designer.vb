Option Explicit On
Option Infer Off
Option Strict On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterExpression
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtExpression As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents ColumnList As System.Windows.Forms.ListBox
    Friend WithEvents FunctionList As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtExpression = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.ColumnList = New System.Windows.Forms.ListBox
        Me.FunctionList = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "筛选条件："
        '
        'txtExpression
        '
        Me.txtExpression.Multiline = True
        Me.txtExpression.Location = New System.Drawing.Point(12, 28)
        Me.txtExpression.Name = "txtExpression"
        Me.txtExpression.Size = New System.Drawing.Size(456, 64)
        Me.txtExpression.TabIndex = 1
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 100)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(42, 23)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "+"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(58, 100)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(42, 23)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "-"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(104, 100)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(42, 23)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "*"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(150, 100)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(42, 23)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "/"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(196, 100)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(42, 23)
        Me.Button7.TabIndex = 6
        Me.Button7.Text = "%"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(242, 100)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(42, 23)
        Me.Button8.TabIndex = 7
        Me.Button8.Text = "="
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(288, 100)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(42, 23)
        Me.Button9.TabIndex = 8
        Me.Button9.Text = "<>"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(334, 100)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(42, 23)
        Me.Button10.TabIndex = 9
        Me.Button10.Text = ">"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(380, 100)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(42, 23)
        Me.Button11.TabIndex = 10
        Me.Button11.Text = "<"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(426, 100)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(42, 23)
        Me.Button12.TabIndex = 11
        Me.Button12.Text = ">="
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(12, 128)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(42, 23)
        Me.Button13.TabIndex = 12
        Me.Button13.Text = "<="
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(58, 128)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(42, 23)
        Me.Button14.TabIndex = 13
        Me.Button14.Text = "And"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(104, 128)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(42, 23)
        Me.Button15.TabIndex = 14
        Me.Button15.Text = "Or"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(150, 128)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(42, 23)
        Me.Button16.TabIndex = 15
        Me.Button16.Text = "Not"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(196, 128)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(42, 23)
        Me.Button17.TabIndex = 16
        Me.Button17.Text = "Like"
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(242, 128)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(42, 23)
        Me.Button18.TabIndex = 17
        Me.Button18.Text = "In"
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(288, 128)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(42, 23)
        Me.Button19.TabIndex = 18
        Me.Button19.Text = "("
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(334, 128)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(42, 23)
        Me.Button20.TabIndex = 19
        Me.Button20.Text = ")"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(380, 128)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(42, 23)
        Me.Button21.TabIndex = 20
        Me.Button21.Text = "Is Null"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(426, 128)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(42, 23)
        Me.Button22.TabIndex = 21
        Me.Button22.Text = "Is Not Null"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(12, 158)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(75, 23)
        Me.Button23.TabIndex = 22
        Me.Button23.Text = "清除"
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(93, 158)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(100, 23)
        Me.Button24.TabIndex = 23
        Me.Button24.Text = "表达式编辑器"
        '
        'ColumnList
        '
        Me.ColumnList.Location = New System.Drawing.Point(12, 190)
        Me.ColumnList.Name = "ColumnList"
        Me.ColumnList.Size = New System.Drawing.Size(224, 196)
        Me.ColumnList.TabIndex = 24
        '
        'FunctionList
        '
        Me.FunctionList.Items.AddRange(New Object() {"Len()", "Trim()", "Substring(, , )", "IsNull(, )", "IIf(, , )", "Convert(, 'System.String')"})
        Me.FunctionList.Location = New System.Drawing.Point(244, 190)
        Me.FunctionList.Name = "FunctionList"
        Me.FunctionList.Size = New System.Drawing.Size(224, 196)
        Me.FunctionList.TabIndex = 25
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(312, 394)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "确定"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(393, 394)
        Me.Button2.Name = "Button2"
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "取消"
        '
        'frmFilterExpression
        '
        Me.AcceptButton = Me.Button1
        Me.CancelButton = Me.Button2
        Me.ClientSize = New System.Drawing.Size(480, 429)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtExpression)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.ColumnList)
        Me.Controls.Add(Me.FunctionList)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilterExpression"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "表达式筛选"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

#End Region

End Class
