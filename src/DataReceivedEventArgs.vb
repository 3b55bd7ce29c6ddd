' Event data that Port creates when data arrives, carrying the receiving port so handler code can
' read the incoming data from it.
Option Compare Text

Public Class DataReceivedEventArgs

#Region "变量"

    Private _port As Port

#End Region

    Friend Sub New(ByVal port As Port)
        _port = port
    End Sub

    ''' <summary>
    ''' 收到数据的端口，可从中读出数据
    ''' </summary>
    Public ReadOnly Property Port() As Port
        Get
            Return _port
        End Get
    End Property

End Class
