Option Compare Text

Imports C1.Win.C1FlexGrid

Partial Public Class C1FlexDataGrid
    Inherits C1FlexGrid

    ''' <summary>
    ''' Unlink clears Table, so AfterResizeRow and BeforeEditCell check it for Nothing before use.
    ''' </summary>
    Friend Table As Table

    Friend BottomRowIndex As Integer

    ''' <summary>
    ''' Holds the widths saved by SetColWidth0(True). It is Nothing when no widths are saved and is
    ''' set back to Nothing once they are restored.
    ''' </summary>
    Private ColumnsWidth As Integer()


    Dim _LF As LookAndFeelProperty
    ''' <summary>
    ''' There is no getter. Each assignment stores the value and reapplies it at once through
    ''' ApplyLookAndFeel.
    ''' </summary>
    Friend WriteOnly Property lf() As LookAndFeelProperty
        Set(ByVal value As LookAndFeelProperty)
            _LF = value
            ApplyLookAndFeel()
        End Set
    End Property

    Private WithEvents US As VisualStyleClass

    ''' <summary>
    ''' 断开相关对象的链接，以帮助垃圾回收器回收内存
    ''' </summary>
    Friend Sub Unlink()
        ' Clears the references to Table and US so they can be collected. Because US is
        ' WithEvents, setting it to Nothing also detaches its handlers.
        Table = Nothing
        US = Nothing
    End Sub

#Region "单元格编辑"


    Private Cells As Dictionary(Of C1.Win.C1FlexGrid.Column, Integer)

    ''' <summary>
    ''' BeforeEditCell sets this to a CellUndo for the cell about to be edited, or to Nothing when
    ''' that cell has no bound data row.
    ''' </summary>
    Private Undo As CellUndo
    Dim Ignore As Integer
    Dim AllowEndEdit As Boolean
    Dim LastMouseClickTime As Date

#End Region


#Region "单元格编辑"

    Private Sub C1FlexDataGrid_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.BeforeEdit
        ' Passing Nothing as the key makes BeforeEditCell treat this edit as not started by a key
        ' press.
        Me.BeforeEditCell(sender, e, Nothing)
    End Sub


    ''' <summary>
    ''' 表的规则拒绝输入的值（如禁止重复的列中已有的值）：说明原因，单元格留在编辑中，表中的值不变
    ''' </summary>
    Private Sub C1FlexDataGrid_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles Me.DataError
        ' Only a DataException shows a message; no other exception is reported here.
        If TypeOf e.Exception Is DataException Then MessageBox.Show(FindForm(), e.Exception.Message, "禁止重复")
    End Sub

    Private Sub C1FlexDataGrid_EditMouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EditMouseUp
        ' When the mouse is released in the editor, this restores the widths saved by a collapse.
        ' If no widths are saved, the call does nothing.
        Me.SetColWidth0(False)
    End Sub


    ''' <summary>
    ''' 表不允许分别调整行高时，用鼠标调整的行高成为各行（及以后各行）的行高
    ''' </summary>
    Private Sub C1FlexDataGrid_AfterResizeRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.AfterResizeRow
        ' Rows are left alone when no table or data table is attached, when the row index is
        ' outside 0 to RowCount - 1, or when the table's settings let each row keep its own
        ' height.
        If Table Is Nothing OrElse Table.DataTable Is Nothing OrElse e.Row < 0 OrElse e.Row >= RowCount OrElse Table.DataTable.Settings.AllowResizeSingleRow Then Exit Sub
        ' RowTemplate makes rows added later use the dragged height, and the loop gives every
        ' existing row that same height. For example, dragging any row to 30 pixels sets all rows
        ' to 30.
        RowTemplate.Height = Rows(e.Row).Height
        For Each r As DataGridViewRow In Rows
            r.Height = RowTemplate.Height
        Next
    End Sub

    ''' <summary>
    ''' 设了标题对齐的列标题按其对齐显示标题（Mono 总是靠左显示标题）；有排序标记的列标题照常显示
    ''' </summary>
    Private Sub C1FlexDataGrid_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles Me.CellPainting
        ' Only header cells (RowIndex -1) of real columns are custom painted. A header that shows
        ' a sort glyph, or one already handled, keeps the default painting.
        If e.RowIndex <> -1 OrElse e.ColumnIndex < 0 OrElse e.Handled OrElse Columns(e.ColumnIndex).HeaderCell.SortGlyphDirection <> SortOrder.None Then Exit Sub
        If Columns(e.ColumnIndex).HeaderCell.Style.Alignment = DataGridViewContentAlignment.NotSet Then Exit Sub
        ' Setting Handled stops the default painting from drawing the header text a second time
        ' over PaintHeader's text.
        PaintHeader(e)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' 画列标题，设了标题对齐时按其对齐显示标题，右边留出外观的标记 mark 的位置
    ''' </summary>
    Private Sub PaintHeader(ByVal e As DataGridViewCellPaintingEventArgs, Optional ByVal mark As String = "")
        Dim align As DataGridViewContentAlignment = Columns(e.ColumnIndex).HeaderCell.Style.Alignment
        If align = DataGridViewContentAlignment.NotSet Then
            e.Paint(e.ClipBounds, e.PaintParts)
            Exit Sub
        End If
        ' Background and borders are painted without the text, which is drawn next with the chosen
        ' alignment.
        e.Paint(e.ClipBounds, e.PaintParts And Not DataGridViewPaintParts.ContentForeground)
        Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or If(align = DataGridViewContentAlignment.MiddleCenter, TextFormatFlags.HorizontalCenter, If(align = DataGridViewContentAlignment.MiddleRight, TextFormatFlags.Right, TextFormatFlags.Left))
        ' The text area is inset 2 pixels on each side and narrowed by the width of mark when one
        ' is given. For example, a 100-pixel cell with no mark gets 96 pixels starting at X + 2,
        ' and text that is too long ends in an ellipsis.
        TextRenderer.DrawText(e.Graphics, Convert.ToString(e.FormattedValue), e.CellStyle.Font, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y, e.CellBounds.Width - 4 - If(mark = "", 0, TextRenderer.MeasureText(mark, e.CellStyle.Font).Width), e.CellBounds.Height), e.CellStyle.ForeColor, flags)
    End Sub

    Private Sub C1FlexDataGrid_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.StartEdit
        ' A Nothing key tells StartEditCell the edit came from the mouse, so the click time is
        ' recorded.
        Me.StartEditCell(sender, e, Nothing)
    End Sub

#End Region


#Region "单元格编辑"

    ''' <summary>
    ''' 编辑单元格之前：记下单元格的原值，供撤销；key 为引发编辑的按键，不是按键引发时为Nothing
    ''' </summary>
    Friend Sub BeforeEditCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs, ByVal key As System.Windows.Forms.KeyEventArgs)
        ' Clearing Undo first means an early exit leaves no undo record left over from an earlier
        ' cell.
        Undo = Nothing
        If Table Is Nothing OrElse e.Row < 0 OrElse e.Col < 0 Then Exit Sub
        ' Rows whose bound item is not a DataRowView get no undo record.
        Dim drv As DataRowView = TryCast(Rows(e.Row).DataBoundItem, DataRowView)
        If drv Is Nothing Then Exit Sub
        ' The record names the data column by DataPropertyName, not by the grid column's position.
        Undo = New CellUndo(Table, drv.Row, Columns(e.Col).DataPropertyName)
    End Sub

    ''' <summary>
    ''' 开始编辑单元格：允许结束编辑；由鼠标引发（key 为Nothing）时记下单击时间
    ''' </summary>
    Friend Sub StartEditCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs, ByVal key As System.Windows.Forms.KeyEventArgs)
        AllowEndEdit = True
        ' Only mouse-started edits update the time; keyboard-started edits keep the previous
        ' value.
        If key Is Nothing Then LastMouseClickTime = Now
    End Sub

    ''' <summary>
    ''' True：记下各列的宽度并把各列收到最窄；False：把记下的宽度还给各列
    ''' </summary>
    Friend Sub SetColWidth0(ByVal collapse As Boolean)
        If collapse Then
            ' ReDim replaces any earlier saved widths. Collapsing twice without restoring
            ' therefore saves the minimum widths on the second call.
            ReDim ColumnsWidth(Columns.Count - 1)
            For i As Integer = 0 To Columns.Count - 1
                ColumnsWidth(i) = Columns(i).Width
                Columns(i).Width = Columns(i).MinimumWidth
            Next
        ElseIf ColumnsWidth IsNot Nothing Then
            ' Only as many columns as both the grid and the saved array have are restored, so
            ' adding or removing columns after a collapse causes no index error.
            For i As Integer = 0 To Math.Min(Columns.Count, ColumnsWidth.Length) - 1
                Columns(i).Width = ColumnsWidth(i)
            Next
            ColumnsWidth = Nothing
        End If
    End Sub

#End Region


End Class
