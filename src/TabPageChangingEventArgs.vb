''' <summary>
''' Event data for a tab page change: the new page becomes the event's control, and handlers can set
''' a cancel flag.
''' </summary>
Public Class TabPageChangingEventArgs : Inherits ControlEventArgs
    Public Sub New(ByVal OldPage As TabPage, ByVal NewPage As TabPage)
        MyBase.New(NewPage)
    End Sub

    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            _cancel = value
        End Set
    End Property
    Private _cancel As Boolean
End Class
