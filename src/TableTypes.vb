Option Compare Text

' Types that Table, WinForm.Form and their neighbours name only as field, event or parameter types;
' no existing line uses a member of them yet.

''' <summary>
''' 分组小计的一个分组
''' </summary>
Public Class SubtotalGroup
End Class

''' <summary>
''' 数据表的打印设置
''' </summary>
Public Class PrintInfo
    ''' <summary>
    ''' 打印到文件时的文件名（PNG，每页一个文件）；为空时送往默认打印机，没有安装打印机时打印到项目文件夹中以表名命名的PNG文件
    ''' </summary>
    Public Property FileName As String = ""

    ''' <summary>
    ''' 横向打印
    ''' </summary>
    Public Property Landscape As Boolean
End Class

''' <summary>
''' 数据表重命名事件的参数
''' </summary>
Public Class NameChangedEventArgs
    Inherits EventArgs
End Class

''' <summary>
''' 纵向分组表的生成器
''' </summary>
Public Class GroupTableBuilder
End Class

''' <summary>
''' 交叉表的生成器
''' </summary>
Public Class CrossTableBuilder
End Class

''' <summary>
''' 数据表的撤销列表
''' </summary>
Public Class UndoInfoListClass
End Class

''' <summary>
''' 数据表的记录导航器
''' </summary>
Public Class TableNavigator
End Class

''' <summary>
''' 数据表的打印信息
''' </summary>
Public Class TableSettings
End Class

''' <summary>
''' 窗体板，表单上承载控件的面板
''' </summary>
Public Class FormPanel
    Inherits Panel
End Class

''' <summary>
''' 表单中各控件的设置
''' </summary>
Public Class ControlCollection
End Class

''' <summary>
''' 界面风格
''' </summary>
Public Class VisualStyleClass
End Class
