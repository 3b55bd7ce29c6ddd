Option Compare Text

Partial Public Class Col

    ''' <summary>
    ''' 列的标识，即列名
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            ' Same value as Name: the DataColumn's current name.
            Return _dataColumn.ColumnName
        End Get
    End Property

    ''' <summary>
    ''' 列在表中的位置，从1开始
    ''' </summary>
    Public ReadOnly Property Index() As Integer
        Get
            ' Ordinal is 0-based, so the first column gives 1.
            Return _dataColumn.Ordinal + 1
        End Get
    End Property
End Class
