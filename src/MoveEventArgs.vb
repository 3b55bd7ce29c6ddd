Public Class RowColPositionEventArgs
    Private _Table As Table
    Private _Position As Integer
    Private _Cancel As Boolean

    ''' <summary>
    ''' Cancel is write-only, so code outside this class cannot read the flag back through it.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property
End Class

Public Class RowColEventArgs
    Private _Table As Table
    Private _Row As Row
    Private _Col As Col
    Private _Cancel As Boolean
    Private _IsFocusCell As Boolean
    ''' <summary>
    ''' RecordGrid is fully qualified because it is declared in Evvivia.WinForm, not in
    ''' Evvivia.
    ''' </summary>
    Private _RecordGrid As Evvivia.WinForm.RecordGrid
End Class

Public Class TableEventArgs
    Private _Table As Table
End Class
