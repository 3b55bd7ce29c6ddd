''' <summary>
''' Writes the current table's grid rows into an Excel workbook. Load prefills the sheet name with
''' the table's display name. Button1 checks that the name is not blank, asks for a file, and builds
''' a one-sheet C1XLBook. The sheet has a bold, frozen header row, then one row for each grid row
''' that is included. Three check boxes decide whether hidden columns and rows are kept, whether
''' cells take formatted or raw values, and whether a leading row-number column is added.
''' </summary>
Public Class frmSaveAsExcel
    ''' <summary>
    ''' This holds the target file name and stays Nothing until the form assigns it.
    ''' </summary>
    Private _FileName As String

    Private Sub frmSaveAsExcel_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The sheet name starts as the table's display name, not its base table name. The user can
        ' change it before exporting.
        txtName.Text = GlobalProperties.CurrentTable._displayName
    End Sub

    ''' <summary>
    ''' 选择 .xls 或 .xlsx 文件，把当前表在表格中的行写入名为 txtName 的工作表：首行为列标题并冻结，
    ''' 可只取可见列、按显示的格式取值、在首列加行号
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If txtName.Text.Trim() = "" Then
            MessageBox.Show(Me, "请输入工作表名称。", Text)
            Exit Sub
        End If
        ' Because _FileName is a form field, a second export from the same open form starts the
        ' dialog at the last chosen file.
        Using dlg As New SaveFileDialog With {.Filter = "Excel 文件(*.xlsx)|*.xlsx|Excel 97-2003 文件(*.xls)|*.xls", .FileName = _FileName}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            _FileName = dlg.FileName
        End Using
        Dim grid As FoxGrid = GlobalProperties.CurrentTable.Grid
        Dim book As New C1.C1Excel.C1XLBook
        Dim sheet As C1.C1Excel.XLSheet = book.Sheets(0)
        sheet.Name = txtName.Text.Trim()
        ' The offset shifts every data column right when row numbers are wanted. For example, with
        ' three columns and row numbers on, the data goes to sheet columns 1 to 3 and column 0
        ' holds the numbers.
        Dim first As Integer = If(chkIncludeRowNumber.Checked, 1, 0)
        ' Hidden columns are dropped only when chkVisibleOnly is checked. Sorting by DisplayIndex
        ' writes columns in their on-screen order, while cell lookup below still uses each
        ' column's Index.
        Dim cols As List(Of DataGridViewColumn) = grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible OrElse Not chkVisibleOnly.Checked).OrderBy(Function(c) c.DisplayIndex).ToList()
        For j As Integer = 0 To cols.Count - 1
            sheet(0, first + j).Value = cols(j).HeaderText
            sheet(0, first + j).Style.FontBold = True
            sheet.Columns(first + j).Width = cols(j).Width * 15
        Next
        ' One frozen row keeps the header row in view while scrolling.
        sheet.Rows.Frozen = 1
        ' Sheet row 0 holds the headers, so data starts at row 1. The same counter is the row
        ' number, so the first exported row is numbered 1 and skipped grid rows leave no gaps.
        Dim r As Integer = 1
        For Each row As DataGridViewRow In grid.Rows
            ' The grid's placeholder new row is never exported. Hidden rows are skipped only in
            ' visible-only mode.
            If row.IsNewRow OrElse (chkVisibleOnly.Checked AndAlso Not row.Visible) Then Continue For
            If chkIncludeRowNumber.Checked Then sheet(r, 0).Value = r
            For j As Integer = 0 To cols.Count - 1
                Dim cell As DataGridViewCell = row.Cells(cols(j).Index)
                ' The formatted value is the text as the grid shows it. The raw value keeps the
                ' underlying cell value.
                sheet(r, first + j).Value = If(chkAsDisplayed.Checked, cell.FormattedValue, cell.Value)
            Next
            r += 1
        Next
        book.Save(_FileName)
        DialogResult = DialogResult.OK
    End Sub

End Class
