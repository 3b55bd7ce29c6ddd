' Event data for the foot of a report page: adds two lists of data rows, PageRows and TotalRows,
' to the book carried by BuildEventArgs.
Option Compare Text

Public Class PageFooterEventArgs
    Inherits BuildEventArgs

    Friend Sub New(ByVal Book As XLS.Book, ByVal PageRows As List(Of DataRow), _
                  ByVal TotalRows As List(Of DataRow))
        MyBase.New(Book)
        ' Both lists are kept by reference, so changes a handler makes reach the caller's own
        ' lists.
        Me._pageRows = PageRows
        Me._totalRows = TotalRows
    End Sub

#Region "成员变量"

    Private _pageRows As List(Of DataRow)
    Private _totalRows As List(Of DataRow)

#End Region

#Region "属性"

    Public ReadOnly Property PageRows() As List(Of DataRow)
        Get
            Return _pageRows
        End Get
    End Property

    Public ReadOnly Property TotalRows() As List(Of DataRow)
        Get
            Return _totalRows
        End Get
    End Property

#End Region


End Class
