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
        ApplyUserStyle()
    End Sub

    ''' <summary>
    ''' 外观指定了自定义样式（UserStyle）时，单元格使用该样式的字体和颜色（颜色为 0 的不设）
    ''' </summary>
    Private Sub ApplyUserStyle()
        DefaultCellStyle.Font = Font
        If String.IsNullOrEmpty(_LF.UserStyle) OrElse Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "UserStyles") Then Exit Sub
        For Each row As DataRow In frmUserStyleEditor.Styles.Rows
            If row.RowState = DataRowState.Deleted OrElse CStr(row("Name")) <> _LF.UserStyle Then Continue For
            Dim style As FontStyle = If(CBool(row("FontBold")), FontStyle.Bold, FontStyle.Regular) Or If(CBool(row("FontUnderLine")), FontStyle.Underline, FontStyle.Regular) Or If(CBool(row("FontStrikeout")), FontStyle.Strikeout, FontStyle.Regular)
            DefaultCellStyle.Font = New Font(Font, style)
            For Each cs As DataGridViewCellStyle In {DefaultCellStyle, AlternatingRowsDefaultCellStyle}
                If CInt(row("ForeColor")) <> 0 Then cs.ForeColor = Color.FromArgb(CInt(row("ForeColor")))
                If CInt(row("BackColor")) <> 0 Then cs.BackColor = Color.FromArgb(CInt(row("BackColor")))
            Next
        Next
    End Sub

End Class
