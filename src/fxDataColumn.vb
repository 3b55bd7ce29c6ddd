''' <summary>
''' 表间关系所用的数据列
''' </summary>
Friend Class fxDataColumn
    Inherits DataColumn
End Class
