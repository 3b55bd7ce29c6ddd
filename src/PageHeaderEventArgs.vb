' Event data for the head of a report page, carrying only the book from BuildEventArgs.
Option Compare Text

Public Class PageHeaderEventArgs
    Inherits BuildEventArgs

    ''' <summary>
    ''' 使用指定的Book对象创建PageHeaderEventArgs
    ''' </summary>
    Public Sub New(ByVal Book As XLS.Book)
        MyBase.New(Book)

    End Sub

End Class
