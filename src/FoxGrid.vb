Option Compare Text

''' <summary>
''' 数据表控件所在的表格，也是主窗体中的表格（MainForm.Grid）
''' </summary>
Public Class FoxGrid
    Inherits C1FlexDataGrid

    '嵌套调用BeginUpdate的层数
    Private _updateCount As Integer

    ''' <summary>
    ''' 开始成批修改：暂停布局，直到与之配对的EndUpdate
    ''' </summary>
    Public Sub BeginUpdate()
        If _updateCount = 0 Then SuspendLayout()
        _updateCount += 1
    End Sub

    ''' <summary>
    ''' 结束成批修改：最外层的EndUpdate恢复布局并重绘
    ''' </summary>
    Public Sub EndUpdate()
        If _updateCount = 0 Then Exit Sub
        _updateCount -= 1
        If _updateCount = 0 Then
            ResumeLayout(True)
            Invalidate(True)
        End If
    End Sub

    ''' <summary>
    ''' 使表格获得输入焦点
    ''' </summary>
    Public Sub FocusGrid()
        Focus()
    End Sub
End Class
