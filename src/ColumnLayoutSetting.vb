''' <summary>
''' Holds one column's layout values; outside code can only write Name and only read Width, while
''' visibility and freezing stay private.
''' </summary>
Public Class ColumnLayoutSetting
    Private _Name As String
    Private _Width As Integer
    Private _Visible As Boolean
    Private _Frozen As Boolean

    Public WriteOnly Property Name() As String
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public ReadOnly Property Width() As Integer
        Get
            Return _Width
        End Get
    End Property

End Class
