Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 列出项目中的数据表名称，值仍是字符串。
''' </summary>
Public Class DataTableSelector
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        ' True makes the property grid offer a drop-down. Exclusivity is not overridden, so other
        ' text can still be typed.
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' The names are read from GlobalProperties.DataTables each time the list is requested, in
        ' collection order.
        Return New StandardValuesCollection(GlobalProperties.DataTables.Select(Function(t) t.Name).ToArray)
    End Function
End Class
