Option Compare Text

Partial Public Class TextAlignUndo
    Implements UndoBase

#Region "变量"

    ''' <summary>
    ''' Records a table, column names and C1FlexGrid text alignments for undo.
    ''' </summary>
    Private _table As Table
    ''' <summary>
    ''' _columnNames(i) pairs with _textAligns(i); both lists must have the same length.
    ''' </summary>
    Private _columnNames As List(Of String)
    ''' <summary>
    ''' Held as C1FlexGrid alignments, while the grid's DataGridView columns use
    ''' DataGridViewContentAlignment; Undo converts both ways.
    ''' </summary>
    Private _textAligns As List(Of C1.Win.C1FlexGrid.TextAlignEnum)

#End Region

#Region "构造"

    ''' <summary>
    ''' 记下表 table 中各列的新对齐方式 textAligns；重做（Redo）时换上新值并记下原值
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal columnNames As List(Of String), ByVal textAligns As List(Of C1.Win.C1FlexGrid.TextAlignEnum))
        _table = table
        _columnNames = columnNames
        _textAligns = textAligns
    End Sub

#End Region

#Region "方法"

    ''' <summary>
    ''' 把各列在表格中的对齐方式换回记录的值，并记下被换下的值，供重做时换回
    ''' </summary>
    Public Sub Undo() Implements UndoBase.Undo
        Dim grid As FoxGrid = _table.Grid
        ' Without a grid nothing changes and _textAligns stays as it is, so a later call still
        ' applies the same values.
        If grid Is Nothing Then Exit Sub
        For i As Integer = 0 To _columnNames.Count - 1
            ' Columns are matched by DataPropertyName, so every grid column bound to that field is
            ' changed.
            For Each column As DataGridViewColumn In grid.Columns
                If column.DataPropertyName = _columnNames(i) Then
                    Dim current As C1.Win.C1FlexGrid.TextAlignEnum
                    ' Only the horizontal part of the current alignment is kept: any Center
                    ' becomes Center, any Right becomes Right, everything else Left.
                    Select Case column.DefaultCellStyle.Alignment
                        Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                            current = C1.Win.C1FlexGrid.TextAlignEnum.Center
                        Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                            current = C1.Win.C1FlexGrid.TextAlignEnum.Right
                        Case Else
                            current = C1.Win.C1FlexGrid.TextAlignEnum.Left
                    End Select
                    ' New alignments are always vertically middle; e.g. a TopRight column comes
                    ' back as MiddleRight after an undo and redo.
                    Select Case _textAligns(i)
                        Case C1.Win.C1FlexGrid.TextAlignEnum.Center
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                        Case C1.Win.C1FlexGrid.TextAlignEnum.Right
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case Else
                            column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End Select
                    ' The replaced alignment is stored in place, so the next call swaps it back.
                    _textAligns(i) = current
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Undo already swaps stored and current alignments, so Redo repeats it.
    ''' </summary>
    Public Sub Redo() Implements UndoBase.Redo
        Undo()
    End Sub

#End Region

End Class
