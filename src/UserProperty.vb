''' <summary>
''' Holds a user's group, password, role and type. All four properties are write-only, but the
''' group, password and role fields are Friend, so code in the same assembly reads them directly.
''' </summary>
Friend Class UserProperty
    Friend _Group As String
    Friend _PassWord As String
    Friend _Role As String
    Private _Type As UserTypeEnum

    Public WriteOnly Property Group() As String
        Set(ByVal value As String)
            _Group = value
        End Set
    End Property

    Public WriteOnly Property PassWord() As String
        Set(ByVal value As String)
            _PassWord = value
        End Set
    End Property

    Public WriteOnly Property [Type]() As UserTypeEnum
        Set(ByVal value As UserTypeEnum)
            _Type = value
        End Set
    End Property

    Public WriteOnly Property Role() As String
        Set(ByVal value As String)
            _Role = value
        End Set
    End Property

End Class
