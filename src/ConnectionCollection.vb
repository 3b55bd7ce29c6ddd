Option Compare Text
Imports System.Collections.ObjectModel

''' <summary>
''' 外部数据源连接组，按名称或位置访问
''' </summary>
Public Class ConnectionCollection
    Inherits KeyedCollection(Of String, OuterConnectionSetting)

    Protected Overrides Function GetKeyForItem(ByVal item As OuterConnectionSetting) As String
        Return item.Name
    End Function
End Class
