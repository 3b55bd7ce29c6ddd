' Event data for one data row of a report region: adds the current DataRow and the region's name
' to the book carried by BuildEventArgs.
Option Compare Text

Public Class DetailEventArgs
    Inherits BuildEventArgs

    ''' <summary>
    ''' Friend, so only this assembly builds it; both values are stored unchecked and may be
    ''' Nothing.
    ''' </summary>
    Friend Sub New(ByVal Book As XLS.Book, ByVal DataRow As DataRow, ByVal Region As String)
        MyBase.New(Book)
        Me._dataRow = DataRow
        Me._region = Region

    End Sub

#Region "成员变量"

    Private _dataRow As DataRow
    Private _region As String  '区域名称


#End Region

#Region "属性"

    ''' <summary>
    ''' 获取当前行。
    ''' </summary>
    Public ReadOnly Property DataRow() As DataRow
        Get
            Return _dataRow
        End Get
    End Property

    ''' <summary>
    ''' 获取区域名称
    ''' </summary>
    Public ReadOnly Property Region() As String
        Get
            Return _region
        End Get
    End Property

#End Region


End Class
