''' <summary>
''' 自定义函数
''' </summary>
Public Class UserFunctions
End Class
