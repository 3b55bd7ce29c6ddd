''' <summary>
''' The subtotal mode settings are write-only from outside.
''' </summary>
Public Class SubtotalModeProperty
    Private _Groups As List(Of SubtotalGroup)
    Private _SubtotalGroups As String
    Private _GroupAboveData As Boolean
    Private _TreeVisible As Boolean
    Private _SpillNode As Boolean

    ''' <summary>
    ''' Only the text is stored. _Groups is not updated by this setter, so the text and the list can
    ''' differ.
    ''' </summary>
    Public WriteOnly Property SubtotalGroups() As String
        Set(ByVal value As String)
            _SubtotalGroups = value
        End Set
    End Property

    Public WriteOnly Property GroupAboveData() As Boolean
        Set(ByVal value As Boolean)
            _GroupAboveData = value
        End Set
    End Property

    Public WriteOnly Property TreeVisible() As Boolean
        Set(ByVal value As Boolean)
            _TreeVisible = value
        End Set
    End Property

    Public WriteOnly Property SpillNode() As Boolean
        Set(ByVal value As Boolean)
            _SpillNode = value
        End Set
    End Property

End Class
