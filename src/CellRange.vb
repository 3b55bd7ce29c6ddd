''' <summary>
''' Holds both the old and the new range, so one event describes the whole change.
''' </summary>
Public Class CellRangeChangeEventArgs
    ''' <summary>
    ''' Every field is set once by the constructor; only _Cancel can change afterwards, through the
    ''' Cancel setter.
    ''' </summary>
    Private _Table As Table
    Private _OldRange As CellRange
    Private _NewRange As CellRange
    Private _Cancel As Boolean

    Friend Sub New(ByVal table As Table, ByVal oldRange As CellRange, ByVal newRange As CellRange)
        _Table = table
        _OldRange = oldRange
        _NewRange = newRange
    End Sub

    ''' <summary>
    ''' 所属的表
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return _Table
        End Get
    End Property

    ''' <summary>
    ''' 原来选定的区域，第一次选定时为Nothing
    ''' </summary>
    Public ReadOnly Property OldRange() As CellRange
        Get
            Return _OldRange
        End Get
    End Property

    ''' <summary>
    ''' 现在选定的区域
    ''' </summary>
    Public ReadOnly Property NewRange() As CellRange
        Get
            Return _NewRange
        End Get
    End Property

    ''' <summary>
    ''' Cancel has a setter but no getter, so handlers can set it but cannot read it back through
    ''' this class.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property
End Class

''' <summary>
''' Describes a fixed rectangular block of cells in one table; every property is read-only, so a
''' range never changes after it is created.
''' </summary>
Public Class CellRange
    Private _Table As Table
    ''' <summary>
    ''' The bounds are inclusive first and last indices: rows 2 to 4 cover three rows, and a single
    ''' cell has TopRow = BottomRow and LeftCol = RightCol.
    ''' </summary>
    Private _TopRow, _LeftCol, _BottomRow, _RightCol As Integer

    ''' <summary>
    ''' Stores the bounds as given, without checking their order or whether they fit inside the
    ''' table.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal topRow As Integer, ByVal leftCol As Integer, ByVal bottomRow As Integer, ByVal rightCol As Integer)
        _Table = table
        _TopRow = topRow
        _LeftCol = leftCol
        _BottomRow = bottomRow
        _RightCol = rightCol
    End Sub

    ''' <summary>
    ''' 区域的第一行
    ''' </summary>
    Public ReadOnly Property TopRow() As Integer
        Get
            Return _TopRow
        End Get
    End Property

    ''' <summary>
    ''' 区域的第一列
    ''' </summary>
    Public ReadOnly Property LeftCol() As Integer
        Get
            Return _LeftCol
        End Get
    End Property

    ''' <summary>
    ''' 区域的最后一行
    ''' </summary>
    Public ReadOnly Property BottomRow() As Integer
        Get
            Return _BottomRow
        End Get
    End Property

    ''' <summary>
    ''' 区域的最后一列
    ''' </summary>
    Public ReadOnly Property RightCol() As Integer
        Get
            Return _RightCol
        End Get
    End Property
End Class
