' Base event data for report building: it holds the XLS.Book being written, and the page, group
' and detail argument classes pass their book up through this constructor.
Option Compare Text

Public Class BuildEventArgs

#Region "成员变量"

    Private _book As XLS.Book

#End Region

#Region "属性"

    ''' <summary>
    ''' 用于报表输出的Book对象
    ''' </summary>
    Public ReadOnly Property Book() As XLS.Book
        Get
            Return _book
        End Get
    End Property

#End Region

#Region "构造函数"

    ''' <summary>
    ''' 使用指定的参数构造BuildEventArgs对象
    ''' </summary>
    Public Sub New(ByVal Book As XLS.Book)
        MyBase.New()
        Me._book = Book

    End Sub

#End Region


End Class
