Option Compare Text

''' <summary>
''' 保存程序唯一的用户集合，GlobalProperties.Users 由此取得。
''' </summary>
Friend Class UserStore
    ''' <summary>
    ''' The collection is created once, when the class is first used, and every caller of Instance
    ''' shares it.
    ''' </summary>
    Private Shared ReadOnly _Instance As New UserInfos

    Friend Shared ReadOnly Property Instance() As UserInfos
        Get
            Return _Instance
        End Get
    End Property
End Class
