''' <summary>
''' 表示设计状态的项目类
''' </summary>
Public Module ProjectFunction


    '内置的关键字排序
    Friend Const SysSortKey As String = "_SortKey"
    ''' <summary>
    ''' The Sys and System names pair up for sorting, identity and locking as grouped here. Changing
    ''' a value changes every comparison made against it.
    ''' </summary>
    Friend Const SystemSortTemporary As String = "System_Sort_Temporary"

    Friend Const SysIdentify As String = "_Identify"
    Friend Const SystemFilterUnique As String = "System_Filter_Unique"

    Friend Const SysLockKey As String = "_Locked"
    Friend Const SystemFilterTemporary As String = "System_Filter_Temporary"
    '定义当前版本,用于读写文件时进行兼容处理
    Friend Const FileVertion As Double = 1.7

    Friend LoadMessage As String = ""
    '用于标记是否正在打开表以及打开哪个表
    Friend OpeningProjectFile As String
    Friend OpeningProjectidentify As String


    ''' <summary>
    ''' 创建一个工程
    ''' </summary>
    Public Function CreateProject(ByVal path As String) As Boolean

    End Function

End Module
