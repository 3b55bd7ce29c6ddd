Option Compare Text

''' <summary>
''' 数据表的快速导入器：读入一个 DataSet 格式的XML文件（如快速导出所写的文件），把其中一个表的所选列作为新表导入项目。
''' </summary>
Public Class Importer

    Private ReadOnly _dataSet As New DataSet

    ''' <summary>
    ''' 读入文件；文件不是 DataSet 格式的XML时引发异常。
    ''' </summary>
    Friend Sub New(ByVal fileName As String)
        _dataSet.ReadXml(fileName)
    End Sub

    ''' <summary>
    ''' 文件中的表
    ''' </summary>
    Friend ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return _dataSet.Tables
        End Get
    End Property

    ''' <summary>
    ''' 把文件中的表的所选列作为新表加入项目，表名不变（与已有的表同名时加序号）。
    ''' </summary>
    Friend Function Import(ByVal tableName As String, ByVal columns As String()) As Table
        Return ProjectFunction.AddTable(New DataView(_dataSet.Tables(tableName)).ToTable(tableName, False, columns))
    End Function

End Class
