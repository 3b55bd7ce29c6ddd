' Event data for the end of a report group: adds the table name, the grouping column's name and
' two lists of data rows to the book carried by BuildEventArgs, all set once by the Friend
' constructor.
Option Compare Text

Public Class GroupFooterEventArgs
    Inherits BuildEventArgs

    Friend Sub New(ByVal Book As XLS.Book, ByVal TableName As String, ByVal ColumnName As String, _
                   ByVal GroupRows As List(Of DataRow), ByVal TotalRows As List(Of DataRow))
        MyBase.New(Book)
        Me._tableName = TableName
        Me._columnName = ColumnName
        ' The lists are kept by reference, not copied, so changes a handler makes to GroupRows or
        ' TotalRows reach the caller's own lists.
        Me._groupRows = GroupRows
        Me._totalRows = TotalRows
    End Sub

#Region "成员变量"

    Private _tableName As String
    Private _columnName As String
    Private _groupRows As List(Of DataRow)
    Private _totalRows As List(Of DataRow)

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取数据表名称,此名称在Evvivia中可以看到
    ''' </summary>
    Public ReadOnly Property TableName() As String
        Get
            Return _tableName
        End Get
    End Property

    ''' <summary>
    ''' 获取分组列的名称,此名称在Evvivia中可以看到。
    ''' </summary>
    Public ReadOnly Property ColumnName() As String
        Get
            Return _columnName
        End Get
    End Property

    Public ReadOnly Property GroupRows() As List(Of DataRow)
        Get
            Return _groupRows
        End Get
    End Property

    Public ReadOnly Property TotalRows() As List(Of DataRow)
        Get
            Return _totalRows
        End Get
    End Property


#End Region

End Class
