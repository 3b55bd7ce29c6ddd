''' <summary>
''' Defines three event-argument classes that carry table context to event handlers.
''' RowColPositionEventArgs carries a position, and handlers can cancel through a write-only Cancel
''' that the raising code reads back through the Friend Canceled. RowColEventArgs carries the table,
''' row and column, plus a style and a record grid that are Nothing unless the caller supplies them.
''' Its Cancel can be read and written, and NewValue can be set only from inside the assembly.
''' TableEventArgs carries the table alone.
''' </summary>
Public Class RowColPositionEventArgs
    Private _Table As Table
    Private _Position As Integer
    Private _Cancel As Boolean

    ''' <summary>
    ''' The position is stored as given, with no range check.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal position As Integer)
        _Table = table
        _Position = position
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
    ''' 行的位置
    ''' </summary>
    Public ReadOnly Property Position() As Integer
        Get
            Return _Position
        End Get
    End Property

    ''' <summary>
    ''' Handlers can only set the flag; the last value written is what Canceled reports.
    ''' </summary>
    Public WriteOnly Property Cancel() As Boolean
        Set(ByVal value As Boolean)
            _Cancel = value
        End Set
    End Property

    ''' <summary>
    ''' 事件代码是否取消了操作
    ''' </summary>
    Friend ReadOnly Property Canceled() As Boolean
        Get
            Return _Cancel
        End Get
    End Property
End Class

''' <summary>
''' Col is Nothing for row events, so handlers shared between row and cell events must check it
''' before use.
''' </summary>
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
    Private _Style As DataGridViewCellStyle
    ''' <summary>
    ''' Stays Nothing until code in the assembly assigns it through the Friend setter, because the
    ''' constructor never sets it.
    ''' </summary>
    Private _NewValue As Object

    ''' <summary>
    ''' Style and recordGrid default to Nothing, which is what the matching properties return for
    ''' events that pass neither.
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal row As Row, ByVal col As Col, Optional ByVal style As DataGridViewCellStyle = Nothing, Optional ByVal recordGrid As Evvivia.WinForm.RecordGrid = Nothing)
        _Table = table
        _Row = row
        _Col = col
        _Style = style
        _RecordGrid = recordGrid
    End Sub

    ''' <summary>
    ''' 发生事件的记录表格，只在记录表格的事件中有值
    ''' </summary>
    Public ReadOnly Property RecordGrid() As Evvivia.WinForm.RecordGrid
        Get
            Return _RecordGrid
        End Get
    End Property

    ''' <summary>
    ''' 所属的表
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return _Table
        End Get
    End Property

    ''' <summary>
    ''' 单元格所在的行
    ''' </summary>
    Public ReadOnly Property Row() As Row
        Get
            Return _Row
        End Get
    End Property

    ''' <summary>
    ''' 单元格所在的列；行的事件中为Nothing
    ''' </summary>
    Public ReadOnly Property Col() As Col
        Get
            Return _Col
        End Get
    End Property

    ''' <summary>
    ''' 绘制单元格所用的样式（颜色、字体），只在DrawCell中有值
    ''' </summary>
    Public ReadOnly Property Style() As DataGridViewCellStyle
        Get
            Return _Style
        End Get
    End Property

    ''' <summary>
    ''' 取消操作
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal value As Boolean)
            ' Unlike the position arguments, this flag can be read back as well as set by
            ' handlers.
            _Cancel = value
        End Set
    End Property

    ''' <summary>
    ''' 列将要变成的新值，只在DataColChanging中有值
    ''' </summary>
    Public Property NewValue() As Object
        Get
            Return _NewValue
        End Get
        Friend Set(ByVal value As Object)
            ' Handlers can read the proposed value but cannot replace it.
            _NewValue = value
        End Set
    End Property
End Class

''' <summary>
''' Has no cancel flag, so handlers of events that use it have no way to veto the operation.
''' </summary>
Public Class TableEventArgs
    Private _Table As Table

    Friend Sub New(ByVal table As Table)
        _Table = table
    End Sub

    ''' <summary>
    ''' 所属的表
    ''' </summary>
    Public ReadOnly Property Table() As Table
        Get
            Return _Table
        End Get
    End Property
End Class
