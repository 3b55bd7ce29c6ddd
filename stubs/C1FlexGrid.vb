' Stand-in for the outside library ComponentOne C1FlexGrid (namespace C1.Win.C1FlexGrid).
' It holds only the members the program calls, built on the Windows Forms DataGridView.

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' Horizontal alignment of cell text.
    ''' </summary>
    Public Enum TextAlignEnum
        Left
        Center
        Right
    End Enum

    ''' <summary>
    ''' Arguments of the grid's cell events: the row and column of the cell.
    ''' </summary>
    Public Class RowColEventArgs
        Inherits EventArgs

        Private ReadOnly _row, _col As Integer

        Friend Sub New(ByVal row As Integer, ByVal col As Integer)
            _row = row
            _col = col
        End Sub

        Public ReadOnly Property Row() As Integer
            Get
                Return _row
            End Get
        End Property

        Public ReadOnly Property Col() As Integer
            Get
                Return _col
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A text column of the grid.
    ''' </summary>
    Public Class Column
        Inherits DataGridViewTextBoxColumn
    End Class

    ''' <summary>
    ''' Grid on DataGridView, raising its cell events from the DataGridView's own.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits DataGridView

        Private Const ColumnsTag As String = "Columns:"
        Private _columnInfoHead As String = ""
        Private WithEvents _editor As Control

        ''' <summary>Raised when a cell is about to be edited.</summary>
        Public Event BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised when the cell's editor is shown.</summary>
        Public Event StartEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised when the edit of a cell ends.</summary>
        Public Event AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised when the current cell moves.</summary>
        Public Event AfterRowColChange(ByVal sender As Object, ByVal e As RowColEventArgs)
        ''' <summary>Raised on a mouse button release in the cell's editor.</summary>
        Public Event EditMouseUp(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' Column layout as text: a head up to "Columns:", then the column captions split by tabs.
        ''' </summary>
        Public Property ColumnInfo() As String
            Get
                Dim captions As New List(Of String)
                For Each c As DataGridViewColumn In Columns
                    captions.Add(c.HeaderText)
                Next
                Return _columnInfoHead & String.Join(ControlChars.Tab, captions)
            End Get
            Set(ByVal value As String)
                Dim i As Integer = value.IndexOf(ColumnsTag) + ColumnsTag.Length
                If i < ColumnsTag.Length Then i = 0
                _columnInfoHead = value.Substring(0, i)
                Columns.Clear()
                For Each caption As String In value.Substring(i).Split(New Char() {ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                    Columns.Add(New Column With {.Name = caption, .HeaderText = caption})
                Next
            End Set
        End Property

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            RaiseEvent BeforeEdit(Me, New RowColEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            _editor = e.Control
            RaiseEvent StartEdit(Me, New RowColEventArgs(CurrentCellAddress.Y, CurrentCellAddress.X))
        End Sub

        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            RaiseEvent AfterEdit(Me, New RowColEventArgs(e.RowIndex, e.ColumnIndex))
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            RaiseEvent AfterRowColChange(Me, New RowColEventArgs(CurrentCellAddress.Y, CurrentCellAddress.X))
        End Sub

        Private Sub EditorMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles _editor.MouseUp
            RaiseEvent EditMouseUp(Me, EventArgs.Empty)
        End Sub
    End Class

End Namespace
