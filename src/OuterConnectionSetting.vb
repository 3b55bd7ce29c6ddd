Option Compare Text

''' <summary>
''' 外部数据源的连接设置
''' </summary>
Public Class OuterConnectionSetting
    ''' <summary>
    ''' 数据源名称
    ''' </summary>
    Public Property Name() As String
End Class
