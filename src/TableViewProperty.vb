' Collects the settings of one table view in private fields through write-only properties: view
' mode, sort, filter, row heights, columns, grouping, merging and print info. No setter here
' touches the Table field or checks its value. Assignments in any order simply overwrite the last
' stored value, and nothing is applied to a table by this class.
Option Compare Text

Public Class TableViewProperty

    Dim Table As Table
    ''' <summary>
    ''' Booleans and MergeMode start as False and 0 and strings start as Nothing, so in this object
    ''' an unset string differs from one set to the empty string.
    ''' </summary>
    Dim _ViewSetting As TableViewSettingEnum
    Dim _ColumnString As String
    Dim _ColumnWidth As String
    Dim _ColumnVisible As String
    Dim _RowHeight As String
    Dim _Groups As String
    Dim _GroupAboveData As Boolean
    Dim _TreeVisible As Boolean
    Dim _Subtotal As Boolean
    Dim _MergeCols As String
    Dim _MergeSort As String
    Dim _MergeMode As MergeModeEnum
    Dim _AllowMerge As Boolean
    Dim _PrintInfo As String
    Dim _Sort As String
    Dim _Filter As String

    Public WriteOnly Property ViewSetting() As TableViewSettingEnum
        Set(ByVal value As TableViewSettingEnum)
            _ViewSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Sort and Filter are taken as raw text, with no parsing or validation at assignment.
    ''' </summary>
    Public WriteOnly Property Sort() As String
        Set(ByVal value As String)
            _Sort = value
        End Set
    End Property

    Public WriteOnly Property Filter() As String
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property

    Public WriteOnly Property RowHeight() As String
        Set(ByVal value As String)
            _RowHeight = value
        End Set
    End Property

    Public WriteOnly Property ColumnString() As String
        Set(ByVal value As String)
            _ColumnString = value
        End Set
    End Property

    Public WriteOnly Property ColumnWidth() As String
        Set(ByVal value As String)
            _ColumnWidth = value
        End Set
    End Property

    Public WriteOnly Property ColumnVisible() As String
        Set(ByVal value As String)
            _ColumnVisible = value
        End Set
    End Property

    Public WriteOnly Property Groups() As String
        Set(ByVal value As String)
            _Groups = value
        End Set
    End Property

    ''' <summary>
    ''' These carry the same names as the TableProperty setters, but here they only keep a copy for
    ''' the view instead of writing through to the Table object.
    ''' </summary>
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

    Public WriteOnly Property Subtotal() As Boolean
        Set(ByVal value As Boolean)
            _Subtotal = value
        End Set
    End Property

    Public WriteOnly Property MergeCols() As String
        Set(ByVal value As String)
            _MergeCols = value
        End Set
    End Property

    Public WriteOnly Property MergeSort() As String
        Set(ByVal value As String)
            _MergeSort = value
        End Set
    End Property

    Public WriteOnly Property MergeMode() As MergeModeEnum
        Set(ByVal value As MergeModeEnum)
            _MergeMode = value
        End Set
    End Property

    ''' <summary>
    ''' AllowMerge is stored apart from MergeCols, MergeSort and MergeMode, so setting those does
    ''' not switch it on.
    ''' </summary>
    Public WriteOnly Property AllowMerge() As Boolean
        Set(ByVal value As Boolean)
            _AllowMerge = value
        End Set
    End Property

    Public WriteOnly Property PrintInfo() As String
        Set(ByVal value As String)
            _PrintInfo = value
        End Set
    End Property
End Class
