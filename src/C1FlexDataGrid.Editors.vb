Option Compare Text

Partial Public Class C1FlexDataGrid

    ''' <summary>
    ''' 按列的设置帮助输入: 有自定义项目（以 | 分隔）的列, 输入时下拉列出这些项目;
    ''' 使用内置输入器的日期列, 编辑时下拉日历（frmMonthCalendar）, 选定的日期填入单元格
    ''' </summary>
    Private Sub Editors_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles Me.StartEdit
        Dim box As TextBox = TryCast(EditingControl, TextBox)
        If box Is Nothing OrElse Table Is Nothing OrElse Table.BaseTable Is Nothing OrElse e.Col < 0 Then Exit Sub
        Dim data As DataTable = GlobalProperties.DataTables(Table.BaseTable.TableName)
        Dim column As DataCol = If(data Is Nothing, Nothing, data.DataCols(Columns(e.Col).DataPropertyName))
        If column Is Nothing Then Exit Sub
        Dim settings As ColumnProperties = column.Settings
        box.AutoCompleteMode = AutoCompleteMode.None
        If Not String.IsNullOrEmpty(settings.ComboList) Then
            box.AutoCompleteCustomSource = New AutoCompleteStringCollection
            box.AutoCompleteCustomSource.AddRange(settings.ComboList.Split("|"c))
            box.AutoCompleteSource = AutoCompleteSource.CustomSource
            box.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        ElseIf settings.UsetBuildInEditor AndAlso column.BaseColumn.DataType Is GetType(Date) Then
            Dim cell As Rectangle = GetCellDisplayRectangle(e.Col, e.Row, False)
            Using calendar As New frmMonthCalendar
                calendar.Location = PointToScreen(New Point(cell.Left, cell.Bottom))
                Dim d As Date
                If Date.TryParse(box.Text, d) Then calendar.MonthCalendar1.SetDate(d)
                If calendar.ShowDialog(FindForm()) = DialogResult.OK Then box.Text = calendar.MonthCalendar1.SelectionStart.ToShortDateString()
            End Using
        End If
    End Sub
End Class
