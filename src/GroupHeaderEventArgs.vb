' Event data for the start of a report group: adds the table name, the grouping column's name, the
' group's data row and a new-page flag to the book carried by BuildEventArgs.
Option Compare Text

Public Class GroupHeaderEventArgs
    Inherits BuildEventArgs

    Friend Sub New(ByVal Book As XLS.Book, ByVal TableName As String, ByVal ColumnName As String, _
                   ByVal DataRow As DataRow, ByVal NewPage As Boolean)
        ' The book goes to BuildEventArgs, whose Book property returns it to handlers.
        MyBase.New(Book)
        Me._tableName = TableName
        Me._columnName = ColumnName
        Me._dataRow = DataRow
        ' NewPage is only stored and reported; nothing in this class starts a page.
        Me._newPage = NewPage
    End Sub

#Region "成员变量"

    Private _book As XLS.Book
    Private _tableName As String
    Private _columnName As String
    Private _dataRow As DataRow
    Private _newPage As Boolean
#End Region

#Region "属性"

    ''' <summary>
    ''' 获取数据表名称,此名称在Evvivia中可以看到。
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

    ''' <summary>
    ''' 获取所在组的数据行。
    ''' </summary>
    Public ReadOnly Property DataRow() As DataRow
        Get
            Return _dataRow
        End Get
    End Property

    ''' <summary>
    ''' 指示此组开始时是否换页。
    ''' </summary>
    Public ReadOnly Property NewPage() As Boolean
        Get
            Return _newPage
        End Get
    End Property

#End Region


End Class
