Option Compare Text

' Types that GlobalProperties, FriendProperties, SharedState and frmLogon name only as field,
' property or parameter types; no existing line uses a member of them yet.

''' <summary>
''' 登录用户的信息
''' </summary>
Public Class UserInfo
End Class

''' <summary>
''' 用户集合
''' </summary>
Public Class UserInfos
End Class

''' <summary>
''' 外部数据源的连接集合
''' </summary>
Public Class ConnectionCollection
    Inherits Dictionary(Of String, OleDb.OleDbConnection)
End Class

''' <summary>
''' 全局变量集合
''' </summary>
Public Class VarsCollection
End Class

''' <summary>
''' 计时器集合
''' </summary>
Public Class TimerCollection
End Class

''' <summary>
''' 短信收发控件
''' </summary>
Public Class FoxSMSControl
End Class

''' <summary>
''' 用户自定义函数
''' </summary>
Public Class UserFunctions
End Class

''' <summary>
''' 硬件信息
''' </summary>
Public Class HardWare
End Class

''' <summary>
''' 外部数据源的连接设置
''' </summary>
Public Class OuterConnectionSetting
End Class
