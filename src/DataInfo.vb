' Keeps a last date, a count and strings for an IP, computer and user; private write-only setters
' store the date and count, while Ready exposes CheckReady's result.
Partial Friend Class DataInfo
    Private _LastDate As Date
    Private _Count As Integer
    Private _Total As Integer
    Private _IP As String
    Private _Computer As String
    Private _User As String

    Private WriteOnly Property LastDate() As Date
        Set(ByVal value As Date)
            _LastDate = value
        End Set
    End Property

    Private WriteOnly Property Count() As Integer
        Set(ByVal value As Integer)
            _Count = value
        End Set
    End Property

    Friend Sub UpdateDataRow()
    End Sub


    Friend ReadOnly Property Ready() As Boolean
        Get
            ' CheckReady runs on every read of Ready; nothing is cached between reads.
            Dim bReturn As Boolean = CheckReady()

            Return bReturn
        End Get
    End Property
End Class
