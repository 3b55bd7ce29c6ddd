Option Compare Text

''' <summary>
''' 全局变量组，按名称存取
''' </summary>
Public Class VarsCollection
    Inherits Dictionary(Of String, Object)
End Class
