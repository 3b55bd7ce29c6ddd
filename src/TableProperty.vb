' Collects a table's display settings through write-only properties of two kinds. Column layout,
' row height, font, subtotal, group-table, cross-table and print settings are only stored in
' private fields of this object. The dock, tree, merge and grouping flags are instead passed at
' once to the Table object, and no copy is kept here. FrozenCols and MergeCols are the only
' auto-properties, so they are the only values a caller can read back.
Option Compare Text
Imports System.ComponentModel

Public Class TableProperty
    ''' <summary>
    ''' This is the target of every forwarding setter, and it must refer to an object before any of
    ''' them runs or the assignment throws NullReferenceException.
    ''' </summary>
    Dim Table As Table
    Dim _Listmode As Boolean
    Dim _ColumnString As String
    Dim _ColumnWidth As String
    Dim _ColumnVisible As String
    Dim _FrozenRows As String
    Dim _DefaultRowHeight As Integer
    Dim _SubtotalGroups As String
    Dim _PrintInfo As String
    Dim _Font As Font
    Dim _GroupTableGroups As String
    Dim _GroupTableTotals As String
    Dim _GroupTableName As String
    Dim _GroupTableCaption As String
    Dim _CrossTableName As String
    Dim _CrossTableCaption As String
    Dim _CrossTableHGroups As String
    Dim _CrossTableVGroups As String
    Dim _CrossTableTotals As String

    ''' <summary>
    ''' DefaultValue is designer and serializer metadata only and sets neither a field nor the
    ''' Table, so _Font stays Nothing until Font is assigned.
    ''' </summary>
    <DefaultValue("新宋体,9")>
    Public WriteOnly Property Font() As Font
        Set(ByVal value As Font)
            _Font = value
        End Set
    End Property

    Public WriteOnly Property Listmode() As Boolean
        Set(ByVal value As Boolean)
            _Listmode = value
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

    Public WriteOnly Property FixedRowHeight() As String
        Set(ByVal value As String)
            _FrozenRows = value
        End Set
    End Property

    ''' <summary>
    ''' The compiler makes the backing field for this auto-property, so it is readable as well as
    ''' writable, and its real starting value is 0, matching the attribute.
    ''' </summary>
    <DefaultValue(0)>
    Public Property FrozenCols() As Integer

    Public WriteOnly Property DefaultRowHeight() As Integer
        Set(ByVal value As Integer)
            _DefaultRowHeight = value
        End Set
    End Property

    ''' <summary>
    ''' The five cross-table strings are only stored side by side, and no code in this class hands
    ''' them on.
    ''' </summary>
    <DefaultValue("")>
    Public WriteOnly Property CrossTableName() As String
        Set(ByVal value As String)
            _CrossTableName = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property CrossTableCaption() As String
        Set(ByVal value As String)
            _CrossTableCaption = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property CrossTableHGroups() As String
        Set(ByVal value As String)
            _CrossTableHGroups = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property CrossTableVGroups() As String
        Set(ByVal value As String)
            _CrossTableVGroups = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property CrossTableTotals() As String
        Set(ByVal value As String)
            _CrossTableTotals = value
        End Set
    End Property

    ''' <summary>
    ''' The four group-table strings follow the same pattern: they are stored only, separately from
    ''' the Table object's own state.
    ''' </summary>
    <DefaultValue("")>
    Public WriteOnly Property GroupTableName() As String
        Set(ByVal value As String)
            _GroupTableName = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property GroupTableCaption() As String
        Set(ByVal value As String)
            _GroupTableCaption = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property GroupTableGroups() As String
        Set(ByVal value As String)
            _GroupTableGroups = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property GroupTableTotals() As String
        Set(ByVal value As String)
            _GroupTableTotals = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property SubtotalGroups() As String
        Set(ByVal value As String)
            _SubtotalGroups = value
        End Set
    End Property

    ''' <summary>
    ''' Apart from PrintInfo, the setters from here on write straight through to the Table object at
    ''' the moment of assignment, rather than waiting like the stored settings above.
    ''' </summary>
    <DefaultValue(False)>
    Public WriteOnly Property GroupAboveData() As Boolean
        Set(ByVal value As Boolean)
            Table.GroupAboveData = value
        End Set
    End Property

    <DefaultValue(False)>
    Public WriteOnly Property TreeVisible() As Boolean
        Set(ByVal value As Boolean)
            Table.TreeVisible = value
        End Set
    End Property

    <DefaultValue(True)>
    Public WriteOnly Property SpillNode As Boolean
        Set(value As Boolean)
            Table.SpillNode = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other merge settings, MergeCols is not forwarded, and it starts as Nothing rather
    ''' than the empty string named in the attribute, so code reading it must handle both.
    ''' </summary>
    <DefaultValue("")>
    Public Property MergeCols() As String

    Public WriteOnly Property MergeSort() As String
        Set(ByVal value As String)
            Table.MergeSort = value
        End Set
    End Property

    ''' <summary>
    ''' There is no range check, so any MergeModeEnum value, even an integer outside its declared
    ''' members, reaches Table.MergeMode as given.
    ''' </summary>
    <DefaultValue(0)>
    Public WriteOnly Property MergeMode() As MergeModeEnum
        Set(ByVal value As MergeModeEnum)
            Table.MergeMode = value
        End Set
    End Property

    <DefaultValue("")>
    Public WriteOnly Property PrintInfo() As String
        Set(ByVal value As String)
            _PrintInfo = value
        End Set
    End Property

    <DefaultValue(1)>
    Public WriteOnly Property DockArea() As DockAreaEnum
        Set(ByVal value As DockAreaEnum)
            Table.DockArea = value
        End Set
    End Property

    <DefaultValue(False)>
    Public WriteOnly Property DockTitle() As Boolean
        Set(ByVal value As Boolean)
            Table.DockTitle = value
        End Set
    End Property

    <DefaultValue(True)>
    Public WriteOnly Property AutoOpen() As Boolean
        Set(ByVal value As Boolean)
            Table.AutoOpen = value
        End Set
    End Property

    <DefaultValue(False)>
    Public WriteOnly Property AutoHide() As Boolean
        Set(ByVal value As Boolean)
            Table.AutoHide = value
        End Set
    End Property

    <DefaultValue(True)>
    Public WriteOnly Property AllowClose() As Boolean
        Set(ByVal value As Boolean)
            Table.AllowClose = value
        End Set
    End Property

    <DefaultValue(True)>
    Public WriteOnly Property ShowCaption() As Boolean
        Set(ByVal value As Boolean)
            Table.ShowCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Both tree column strings are handed over unchanged, and loadTreeColumns keeps its lower-case
    ''' name here but writes Table.LoadTreeColumns.
    ''' </summary>
    Public WriteOnly Property FilterTreeColumns() As String
        Set(ByVal value As String)
            Table.FilterTreeColumns = value
        End Set
    End Property

    Public WriteOnly Property loadTreeColumns() As String
        Set(ByVal value As String)
            Table.LoadTreeColumns = value
        End Set
    End Property

    ''' <summary>
    ''' 10000 is only the designer default, and the page row count is passed on without any bound
    ''' check, so 0 or a negative number arrives at the Table as given.
    ''' </summary>
    <DefaultValue(10000)>
    Public WriteOnly Property LoadTreePageRows() As Integer
        Set(ByVal value As Integer)
            Table.LoadTreePageRows = value
        End Set
    End Property

    ''' <summary>
    ''' Both open flags are forwarded without a stored copy, and since neither property has a
    ''' getter, their current state can only be read from the Table object.
    ''' </summary>
    Public WriteOnly Property AutoOpenLoadTree() As Boolean
        Set(ByVal value As Boolean)
            Table.AutoOpenLoadTree = value
        End Set
    End Property

    Public WriteOnly Property AutoOpenFilterTree() As Boolean
        Set(ByVal value As Boolean)
            Table.AutoOpenFilterTree = value
        End Set
    End Property
End Class
