Option Compare Text

Partial Public Class Table

    ''' <summary>
    ''' 数据表的打印设置
    ''' </summary>
    Public ReadOnly Property PrintInfo() As PrintInfo
        Get
            ' The settings are created on first access and kept by the table.
            If _printInfo Is Nothing Then _printInfo = New PrintInfo
            Return _printInfo
        End Get
    End Property
End Class
