Option Compare Text

''' <summary>
''' 设置 Tab 顺序时, 显示在控件宿主左上角的 Tab 序号
''' </summary>
Public Class TabIndexBox
    Inherits Label

    Public Sub New()
        Me.AutoSize = True
        Me.BackColor = Color.Blue
        Me.ForeColor = Color.White
    End Sub
End Class
