''' <summary>
''' This class holds the settings for a cross table. Every public property is write-only, so stored
''' values are read only inside this class. _Builder has no property and is never set by the code
''' here.
''' </summary>
Public Class CrossTableProperty
    Private _Builder As CrossTableBuilder
    Private _CrossTableHGroups As String
    Private _CrossTableVGroups As String
    Private _CrossTableTotals As String
    Private _CrossTableName As String
    Private _CrossTableCaption As String
    Private _CrossTableOrderByTotal As Boolean
    Private _CrossTableHorizontalTotal As Boolean
    Private _CrossTableVerticalTotal As Boolean
    Private _CrossTableFilter As String
    Private _HorizontalProportion As Boolean
    Private _VerticalProportion As Boolean
    Private _HorizontalProportionCaption As String
    Private _VerticalProportionCaption As String
    Private _Decimals As Integer
    Private _FromServer As Boolean
    Private _Subtotal As Boolean

    Public WriteOnly Property CrossTableName() As String
        Set(ByVal value As String)
            _CrossTableName = value
        End Set
    End Property

    Public WriteOnly Property CrossTableCaption() As String
        Set(ByVal value As String)
            _CrossTableCaption = value
        End Set
    End Property

    ''' <summary>
    ''' The filter text is stored as given, with no parsing or check. Nothing is kept as Nothing.
    ''' </summary>
    Public WriteOnly Property CrossTableFilter() As String
        Set(ByVal value As String)
            _CrossTableFilter = value
        End Set
    End Property

    Public WriteOnly Property FromServer() As Boolean
        Set(ByVal value As Boolean)
            _FromServer = value
        End Set
    End Property

    Public WriteOnly Property HorizontalProportion() As Boolean
        Set(ByVal value As Boolean)
            _HorizontalProportion = value
        End Set
    End Property

    Public WriteOnly Property VerticalProportion() As Boolean
        Set(ByVal value As Boolean)
            _VerticalProportion = value
        End Set
    End Property

    ''' <summary>
    ''' The caption is kept even while HorizontalProportion is False. Nothing here ties the two
    ''' together.
    ''' </summary>
    Public WriteOnly Property HorizontalProportionCaption() As String
        Set(ByVal value As String)
            _HorizontalProportionCaption = value
        End Set
    End Property

    Public WriteOnly Property VerticalProportionCaption() As String
        Set(ByVal value As String)
            _VerticalProportionCaption = value
        End Set
    End Property

    ''' <summary>
    ''' No range check is made, so zero or negative counts are stored unchanged.
    ''' </summary>
    Public WriteOnly Property Decimals() As Integer
        Set(ByVal value As Integer)
            _Decimals = value
        End Set
    End Property

    Public WriteOnly Property Subtotal() As Boolean
        Set(ByVal value As Boolean)
            _Subtotal = value
        End Set
    End Property

    ''' <summary>
    ''' The group and total lists are single strings stored verbatim. Nothing here splits them or
    ''' checks them for duplicates or empty entries.
    ''' </summary>
    Public WriteOnly Property CrossTableHGroups() As String
        Set(ByVal value As String)
            _CrossTableHGroups = value
        End Set
    End Property

    Public WriteOnly Property CrossTableVGroups() As String
        Set(ByVal value As String)
            _CrossTableVGroups = value
        End Set
    End Property

    Public WriteOnly Property CrossTableOrderByTotal() As Boolean
        Set(ByVal value As Boolean)
            _CrossTableOrderByTotal = value
        End Set
    End Property

    Public WriteOnly Property CrossTableHorizontalTotal() As Boolean
        Set(ByVal value As Boolean)
            _CrossTableHorizontalTotal = value
        End Set
    End Property

    Public WriteOnly Property CrossTableVerticalTotal() As Boolean
        Set(ByVal value As Boolean)
            _CrossTableVerticalTotal = value
        End Set
    End Property

    Public WriteOnly Property CrossTableTotals() As String
        Set(ByVal value As String)
            _CrossTableTotals = value
        End Set
    End Property

End Class
