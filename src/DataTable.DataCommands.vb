Option Compare Text

Partial Public Class DataTable

    ''' <summary>
    ''' 表是否已锁定（只读）
    ''' </summary>
    Friend ReadOnly Property IsReadOnly() As Boolean
        Get
            Return _readOnly
        End Get
    End Property

End Class
