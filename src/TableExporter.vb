Option Compare Text

''' <summary>
''' 数据表的快速导出器：把表的所选列写入 DataSet 格式的XML文件中的一个表，并记住上次导出的文件、表名和列。
''' </summary>
Public Class TableExporter

    Private ReadOnly _table As Table
    Friend FileName As String
    ''' <summary>
    ''' FileName, TableName and Columns hold the last export's arguments. Before any export,
    ''' TableName starts as the table's display name.
    ''' </summary>
    Friend TableName As String
    ''' <summary>
    ''' 上次导出的列名，未导出过时为 Nothing
    ''' </summary>
    Friend Columns As String()

    Friend Sub New(ByVal table As Table)
        _table = table
        TableName = table._displayName
    End Sub

    ''' <summary>
    ''' 把表按当前排序和筛选显示的行的所选列写入文件，作为其中名为 tableName 的表；
    ''' 文件中已有同名的表时替换它，其他表保留。上级页没有当前行时（列表不是数据视图）只写列。
    ''' </summary>
    Friend Sub Export(ByVal fileName As String, ByVal tableName As String, ByVal columns As String())
        Using ds As New DataSet
            ' ReadSchema keeps the column types of the other tables already in the file when the
            ' file is rewritten.
            If IO.File.Exists(fileName) Then ds.ReadXml(fileName, XmlReadMode.ReadSchema)
            If ds.Tables.Contains(tableName) Then ds.Tables.Remove(tableName)
            ' Passing False for distinct keeps duplicate rows. Every name in columns must exist in
            ' the source, or ToTable throws before the file is written.
            ds.Tables.Add(If(TryCast(_table.View.List, DataView), _table.BaseTable.Clone().DefaultView).ToTable(tableName, False, columns))
            ds.WriteXml(fileName, XmlWriteMode.WriteSchema)
        End Using
        ' These are set only after WriteXml returns, so a failed export leaves the previous
        ' values.
        Me.FileName = fileName
        Me.TableName = tableName
        Me.Columns = columns
    End Sub

End Class
