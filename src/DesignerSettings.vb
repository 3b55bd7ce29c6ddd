Option Compare Text

''' <summary>
''' 导航栏的设置
''' </summary>
Friend Class NavBarSettings
End Class

''' <summary>
''' 图片浏览器的设置
''' </summary>
Friend Class PictureViewerSettings
End Class

''' <summary>
''' 文件管理器的设置
''' </summary>
Friend Class FileManagerSettings
End Class

''' <summary>
''' 停靠页的设置
''' </summary>
Friend Class TabPageSettings
End Class

''' <summary>
''' 导航面板的数据
''' </summary>
Friend Class NavBarPanelData
End Class

''' <summary>
''' 表格控件所对应的表
''' </summary>
Friend Class GridTableHandle
End Class

''' <summary>
''' 复选列表中勾选状态改变的项目和新的状态
''' </summary>
Public Class CheckedListBoxSelectEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' 新的勾选状态
    ''' </summary>
    Public Property NewState() As CheckState

    ''' <summary>
    ''' 勾选状态改变的项目
    ''' </summary>
    Public Property Item() As Object
End Class
