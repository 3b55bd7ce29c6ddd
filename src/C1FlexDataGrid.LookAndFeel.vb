Partial Public Class C1FlexDataGrid

    ''' <summary>
    ''' 按外观设置设定表格的颜色和网格线；没有设置的颜色（Color.Empty）用表格的默认颜色
    ''' </summary>
    Private Sub ApplyLookAndFeel()
        If _LF Is Nothing Then Exit Sub
        DefaultCellStyle.BackColor = _LF.BackColor
        DefaultCellStyle.ForeColor = _LF.ForeColor
        DefaultCellStyle.SelectionBackColor = _LF.HighlightBackColor
        DefaultCellStyle.SelectionForeColor = _LF.HighlightForeColor
        AlternatingRowsDefaultCellStyle.BackColor = _LF.AlterRowBackColor
        AlternatingRowsDefaultCellStyle.ForeColor = _LF.AlterRowForeColor
        EnableHeadersVisualStyles = _LF.FixedBackColor.IsEmpty AndAlso _LF.FixedForeColor.IsEmpty
        ColumnHeadersDefaultCellStyle.BackColor = _LF.FixedBackColor
        ColumnHeadersDefaultCellStyle.ForeColor = _LF.FixedForeColor
        RowHeadersDefaultCellStyle.BackColor = _LF.FixedBackColor
        RowHeadersDefaultCellStyle.ForeColor = _LF.FixedForeColor
        If Not _LF.GridColor.IsEmpty Then GridColor = _LF.GridColor
        If Not _LF.EmptyBackColor.IsEmpty Then BackgroundColor = _LF.EmptyBackColor
        Select Case _LF.GridLineDirection
            Case GridLineDirectionEnum.None : CellBorderStyle = DataGridViewCellBorderStyle.None
            Case GridLineDirectionEnum.Horizontal : CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            Case GridLineDirectionEnum.Vertical : CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            Case Else : CellBorderStyle = DataGridViewCellBorderStyle.Single
        End Select
    End Sub

End Class
