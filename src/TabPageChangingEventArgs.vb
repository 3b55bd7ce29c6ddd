Public Class TabPageChangingEventArgs : Inherits ControlEventArgs
    Public Sub New(ByVal OldPage As TabPage, ByVal NewPage As TabPage)
        MyBase.New(OldPage, NewPage)
    End Sub

    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            ' The cast requires the ControlEventArgs base chain to derive from
            ' CancelEventArgs, otherwise it throws an InvalidCastException.
            CType(Me, System.ComponentModel.CancelEventArgs).Cancel = value
        End Set
    End Property
End Class
