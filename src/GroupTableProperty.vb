''' <summary>
''' This class holds the settings for a grouped table. All public properties are write-only, so only
''' this class reads the fields. _Builder has no setter here.
''' </summary>
Public Class GroupTableProperty
    Private _Builder As GroupTableBuilder
    Private _GroupTableGroups As String
    Private _GroupTableTotals As String
    Private _GroupTableName As String
    Private _GroupTableCaption As String
    Private _GroupTableFilter As String
    Private _GrandProportion As Boolean
    Private _GroupProportion As Boolean
    Private _SamePeriodGrowth As Boolean
    Private _CircleGrowth As Boolean
    Private _VerticalTotal As Boolean
    Private _Decimals As Integer
    Private _FromServer As Boolean
    Private _Subtotal As Boolean

    Public WriteOnly Property GroupTableName() As String
        Set(ByVal value As String)
            _GroupTableName = value
        End Set
    End Property

    Public WriteOnly Property GroupTableCaption() As String
        Set(ByVal value As String)
            _GroupTableCaption = value
        End Set
    End Property

    ''' <summary>
    ''' The filter is stored unchecked, and an empty or Nothing value is kept as it is.
    ''' </summary>
    Public WriteOnly Property GroupTableFilter() As String
        Set(ByVal value As String)
            _GroupTableFilter = value
        End Set
    End Property

    Public WriteOnly Property GrandProportion() As Boolean
        Set(ByVal value As Boolean)
            _GrandProportion = value
        End Set
    End Property

    Public WriteOnly Property FromServer() As Boolean
        Set(ByVal value As Boolean)
            _FromServer = value
        End Set
    End Property

    Public WriteOnly Property GroupProportion() As Boolean
        Set(ByVal value As Boolean)
            _GroupProportion = value
        End Set
    End Property

    Public WriteOnly Property SamePeriodGrowth() As Boolean
        Set(ByVal value As Boolean)
            _SamePeriodGrowth = value
        End Set
    End Property

    Public WriteOnly Property CircleGrowth() As Boolean
        Set(ByVal value As Boolean)
            _CircleGrowth = value
        End Set
    End Property

    Public WriteOnly Property VerticalTotal() As Boolean
        Set(ByVal value As Boolean)
            _VerticalTotal = value
        End Set
    End Property

    Public WriteOnly Property Subtotal() As Boolean
        Set(ByVal value As Boolean)
            _Subtotal = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given. No limit stops zero or negative values.
    ''' </summary>
    Public WriteOnly Property Decimals() As Integer
        Set(ByVal value As Integer)
            _Decimals = value
        End Set
    End Property

    ''' <summary>
    ''' Groups and totals are plain strings with no splitting or validation at this point.
    ''' </summary>
    Public WriteOnly Property GroupTableGroups() As String
        Set(ByVal value As String)
            _GroupTableGroups = value
        End Set
    End Property

    Public WriteOnly Property GroupTableTotals() As String
        Set(ByVal value As String)
            _GroupTableTotals = value
        End Set
    End Property

End Class
