Option Compare Text

''' <summary>
''' 事件脚本：保存用户为一个事件编写的代码文本。
''' </summary>
Public Class EventString

    Private _Text As String

    Public Sub New(ByVal text As String)
        _Text = text
    End Sub

    Public Overrides Function ToString() As String
        ' Returns the stored script text exactly as it was passed to the constructor.
        Return _Text
    End Function
End Class
