Option Compare Text

Imports C1.C1Excel
Namespace XLS
Public Class Report


#Region "变量"

    Private _dataRow As System.Data.DataRow
    Private _reportProperty As ReportProperty
#End Region

#Region "属性"

    ''' <summary>
    ''' 获取报表的名称。
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            ' Each property reads a column of _dataRow by name, so the row's table needs Name,
            ' Template, FileName and TableName columns. A missing column throws.
            Return _dataRow("Name")
        End Get
    End Property

    ''' <summary>
    ''' 获取报表的xls模板名称。
    ''' </summary>
    Public ReadOnly Property TempLate() As String
        Get
            Return _dataRow("Template")
        End Get
    End Property

    ''' <summary>
    ''' 获取报表的目标文件。
    ''' </summary>
    Public ReadOnly Property FileName() As String
        Get
            Return _dataRow("FileName")
        End Get

    End Property

    ''' <summary>
    ''' 获取数据表名称,此名称在Evvivia中可以看到。
    ''' </summary>
    Public ReadOnly Property TableName() As String
        Get
            Return _dataRow("TableName")
        End Get

    End Property

#End Region

End Class
End Namespace
