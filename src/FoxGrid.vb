Option Compare Text

''' <summary>
''' 数据表控件所在的表格，也是主窗体中的表格（MainForm.Grid）
''' </summary>
Public Class FoxGrid
    Inherits C1FlexDataGrid

    '嵌套调用BeginUpdate的层数
    Private _updateCount As Integer

    '脚本使用的菜单
    Private _applicationMenu As New RibbonMenu.ApplicationMenu
    Private _qat As New RibbonMenu.Qat
    Private _configBar As New RibbonMenu.ConfigBar

    ''' <summary>
    ''' 应用程序菜单
    ''' </summary>
    Public ReadOnly Property ApplicationMenu() As RibbonMenu.ApplicationMenu
        Get
            ' Each menu object is created along with the grid, and the same instance is returned
            ' on every call.
            Return _applicationMenu
        End Get
    End Property

    ''' <summary>
    ''' 快速访问工具栏
    ''' </summary>
    Public ReadOnly Property Qat() As RibbonMenu.Qat
        Get
            Return _qat
        End Get
    End Property

    ''' <summary>
    ''' 配置工具栏
    ''' </summary>
    Public ReadOnly Property ConfigBar() As RibbonMenu.ConfigBar
        Get
            Return _configBar
        End Get
    End Property

    ''' <summary>
    ''' 开始成批修改：暂停布局，直到与之配对的EndUpdate
    ''' </summary>
    Public Sub BeginUpdate()
        ' Only the outermost call suspends layout, so nested Begin, Begin, End, End suspends and
        ' resumes exactly once.
        If _updateCount = 0 Then SuspendLayout()
        _updateCount += 1
    End Sub

    ''' <summary>
    ''' 结束成批修改：最外层的EndUpdate恢复布局并重绘
    ''' </summary>
    Public Sub EndUpdate()
        ' An EndUpdate without a matching BeginUpdate is ignored, so the counter never goes below
        ' zero.
        If _updateCount = 0 Then Exit Sub
        _updateCount -= 1
        If _updateCount = 0 Then
            ' ResumeLayout(True) applies pending layout at once, and Invalidate(True) also
            ' repaints the child controls.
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
