Option Compare Text

''' <summary>
''' 表格控件的“绑定表”：与 DataTableSelector 一样列出项目中的数据表名称。
''' </summary>
Public Class RelationTablePropertyEditor
    Inherits DataTableSelector
End Class
