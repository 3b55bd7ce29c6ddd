''' <summary>
''' Holds both the old and the new range, so one event describes the whole change.
''' </summary>
Public Class CellRangeChangeEventArgs
    Private _Table As Table
    Private _OldRange As CellRange
    Private _NewRange As CellRange
    Private _Cancel As Boolean

    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property
End Class

Public Class CellRange
    Private _Table As Table
End Class
