Option Compare Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAddExpressionColumn
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtExpression As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbDataType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Length As System.Windows.Forms.NumericUpDown
    Friend WithEvents ExpressionEditor As System.Windows.Forms.Button
    Friend WithEvents Description As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCaption As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtCaption = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtExpression = New System.Windows.Forms.TextBox()
        Me.ExpressionEditor = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbDataType = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Length = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Description = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名称:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(71, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(217, 21)
        Me.txtName.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "标题:"
        '
        'txtCaption
        '
        Me.txtCaption.Location = New System.Drawing.Point(71, 39)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.Size = New System.Drawing.Size(217, 21)
        Me.txtCaption.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "表达式:"
        '
        'txtExpression
        '
        Me.txtExpression.Location = New System.Drawing.Point(71, 66)
        Me.txtExpression.Name = "txtExpression"
        Me.txtExpression.Size = New System.Drawing.Size(183, 21)
        Me.txtExpression.TabIndex = 5
        '
        'ExpressionEditor
        '
        Me.ExpressionEditor.Location = New System.Drawing.Point(260, 65)
        Me.ExpressionEditor.Name = "ExpressionEditor"
        Me.ExpressionEditor.Size = New System.Drawing.Size(28, 23)
        Me.ExpressionEditor.TabIndex = 6
        Me.ExpressionEditor.Text = "..."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "类型:"
        '
        'cmbDataType
        '
        Me.cmbDataType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDataType.Items.AddRange(New Object() {"字符型", "备注型", "整数型", "长整数型", "短整数型", "字节型", "单精度小数", "双精度小数", "高精度小数", "日期时间型", "逻辑型"})
        Me.cmbDataType.Location = New System.Drawing.Point(71, 93)
        Me.cmbDataType.Name = "cmbDataType"
        Me.cmbDataType.Size = New System.Drawing.Size(217, 20)
        Me.cmbDataType.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 123)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "长度:"
        '
        'Length
        '
        Me.Length.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.Length.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Length.Value = New Decimal(New Integer() {16, 0, 0, 0})
        Me.Length.Location = New System.Drawing.Point(71, 121)
        Me.Length.Name = "Length"
        Me.Length.Size = New System.Drawing.Size(80, 21)
        Me.Length.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "说明:"
        '
        'Description
        '
        Me.Description.Location = New System.Drawing.Point(71, 151)
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(217, 36)
        Me.Description.TabIndex = 12
        Me.Description.Text = "表达式列的值由表达式算出，不能编辑。"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(132, 205)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Text = "确定"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(213, 205)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "取消"
        '
        'frmAddExpressionColumn
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(300, 240)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Length)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmbDataType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ExpressionEditor)
        Me.Controls.Add(Me.txtExpression)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCaption)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddExpressionColumn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "增加表达式列"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
