Option Compare Text
Imports System.ComponentModel

''' <summary>
''' 列出属性表中 DataSource（数据表）所指数据表的列名，值仍是字符串。
''' </summary>
Public Class DataColumnSelecter
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        ' Returning True makes the property grid offer a drop-down of column names.
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' DataSource is read through TypeDescriptor, and & "" turns a Nothing value into an empty
        ' table name.
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(context.Instance)("DataSource")
        Return New StandardValuesCollection(GetColumnNames(pd.GetValue(context.Instance) & ""))
    End Function

    ''' <summary>
    ''' 数据表不存在时返回空数组。
    ''' </summary>
    Friend Shared Function GetColumnNames(ByVal tableName As String) As String()
        Dim dt As DataTable = GlobalProperties.DataTables(tableName)
        ' When the table lookup gives Nothing, the drop-down is simply empty.
        If dt Is Nothing Then Return New String() {}
        ' Names come in the order of the table's DataCols.
        Return dt.DataCols.Select(Function(c) c.Name).ToArray
    End Function
End Class
