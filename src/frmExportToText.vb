Option Compare Text

''' <summary>
''' Writes the current table's chosen columns as delimited text. ExportRows is also used by the XML
''' export.
''' </summary>
Friend Class frmExportToText

    ''' <summary>
    ''' Friend, so other code in this assembly can read or set it.
    ''' </summary>
    Friend FileName As String

    ''' <summary>
    ''' 列出当前表的列，全部选中
    ''' </summary>
    Private Sub frmExportToText_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each dc As DataColumn In GlobalProperties.CurrentTable.BaseTable.Columns
            ' Items are added in column order, so a checked index is also the column's index in
            ' BaseTable.Columns.
            lstColumns.Items.Add(dc.Caption, True)
        Next
    End Sub

    ''' <summary>
    ''' 把当前表所选列的行写入文本文件，没有指定文件时先选择文件
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' Tab takes precedence over comma, and the custom text is used only when neither is
        ' checked.
        Dim separator As String = If(Tab.Checked, ControlChars.Tab, If(Comma.Checked, ",", txtSeparator.Text))
        If lstColumns.CheckedIndices.Count = 0 Then
            MessageBox.Show(Me, "请选择要导出的列。", Text)
            Exit Sub
        ElseIf separator = "" Then
            MessageBox.Show(Me, "请输入分隔符。", Text)
            Exit Sub
        End If
        ' A FileName set beforehand skips the file dialog. A chosen file is kept for later clicks.
        If String.IsNullOrEmpty(FileName) Then
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            FileName = dlg.FileName
        End If
        Dim t As Table = GlobalProperties.CurrentTable
        Dim cols As New List(Of DataColumn)
        For Each i As Integer In lstColumns.CheckedIndices
            cols.Add(t.BaseTable.Columns(i))
        Next
        Dim lines As New List(Of String)
        ' The optional header line uses column captions and is quoted by the same rule as the
        ' data.
        If IncludeFixed.Checked Then lines.Add(String.Join(separator, cols.Select(Function(c) QuoteField(c.Caption, separator))))
        For Each row As DataRow In ExportRows(t, OnlySelected.Checked)
            ' Invariant culture keeps numbers and dates locale-independent, for example 1.5 is
            ' written as "1.5" and not "1,5". DBNull becomes an empty field.
            lines.Add(String.Join(separator, cols.Select(Function(c) QuoteField(Convert.ToString(row(c), Globalization.CultureInfo.InvariantCulture), separator))))
        Next
        ' Encoding.UTF8 writes a byte order mark, and each line gets a line terminator.
        IO.File.WriteAllLines(FileName, lines, System.Text.Encoding.UTF8)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 含分隔符、双引号或换行的值加上双引号，其中的双引号写两次
    ''' </summary>
    Private Shared Function QuoteField(ByVal value As String, ByVal separator As String) As String
        ' With separator ",", the value 5" x 3 becomes "5"" x 3" and a,b becomes "a,b". Plain
        ' values are written unchanged.
        If value.Contains(separator) OrElse value.Contains("""") OrElse value.Contains(vbCr) OrElse value.Contains(vbLf) Then
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function

    ''' <summary>
    ''' 表按当前排序和筛选显示的行；onlySelected 为 True 时只取表格中选定的行
    ''' </summary>
    Friend Shared Function ExportRows(ByVal t As Table, ByVal onlySelected As Boolean) As List(Of DataRow)
        Dim rows As New List(Of DataRow)
        If onlySelected Then
            ' Selected cells collapse to distinct row indexes in ascending order, so output
            ' follows grid order, not the order of selection. Rows without a DataRowView, such as
            ' the new-row line, are skipped.
            For Each i As Integer In t.Grid.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex).Distinct().OrderBy(Function(n) n)
                Dim drv As DataRowView = TryCast(t.Grid.Rows(i).DataBoundItem, DataRowView)
                If drv IsNot Nothing Then rows.Add(drv.Row)
            Next
        Else
            ' The rows follow the view's current sort and filter.
            For Each drv As DataRowView In t.View.List
                rows.Add(drv.Row)
            Next
        End If
        Return rows
    End Function

End Class
