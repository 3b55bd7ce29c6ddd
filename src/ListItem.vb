Option Compare Text

''' <summary>
''' 列表框中的一项：显示的文本和对应的值。DisplayMember 用 "Text"，ValueMember 用 "Value"。
''' </summary>
Public Class ListItem

    Private _text As String
    Private _value As Object

    ''' <summary>
    ''' 显示的文本
    ''' </summary>
    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
        End Set
    End Property

    ''' <summary>
    ''' 对应的值
    ''' </summary>
    Public Property Value() As Object
        Get
            Return _value
        End Get
        Set(ByVal value As Object)
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' 未设置 DisplayMember 的列表框（lstYType、lstY2Type）也显示 Text。
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _text
    End Function

End Class
