Option Compare Text

Partial Public Class TextAlignUndo
    Implements UndoBase

#Region "变量"

    ''' <summary>
    ''' Records a table, column names and C1FlexGrid text alignments for undo.
    ''' </summary>
    Private _table As Table
    Private _columnNames As List(Of String)
    Private _textAligns As List(Of C1.Win.C1FlexGrid.TextAlignEnum)

#End Region

End Class
