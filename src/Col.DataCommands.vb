Option Compare Text

Partial Public Class Col

    ''' <summary>
    ''' 列名，即所基于的DataColumn的名称
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Read live, so a renamed column reports its new name.
            Return _dataColumn.ColumnName
        End Get
    End Property

End Class
