Option Compare Text

''' <summary>
''' 数据表的标签
''' </summary>
Public Class Tag
    ''' <summary>
    ''' 关联表名称，键和值都是表名
    ''' </summary>
    Public Property AssociateTableNames As New Dictionary(Of String, String)
End Class
