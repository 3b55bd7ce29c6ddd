Option Compare Text
''' <summary>
''' Dialog for importing delimited text; Tab, Comma or Custom plus txtSeparator choose the
''' separator.
''' </summary>
Friend Class frmImportFromText
    ''' <summary>
    ''' Nothing until assigned, so check it before reading the file.
    ''' </summary>
    Friend FileName As String

    ''' <summary>
    ''' Choosing a file stores its path and redraws the preview with the current options; cancelling
    ''' the dialog leaves the earlier FileName and preview unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If dlg.ShowDialog(Me) = DialogResult.OK Then
            FileName = dlg.FileName
            ShowPreview()
        End If
    End Sub

    ''' <summary>
    ''' One handler covers every option control, including edits to txtSeparator and the
    ''' FirstRowIsFixed box, so the preview is rebuilt after each change.
    ''' </summary>
    Private Sub Option_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Tab.CheckedChanged, Comma.CheckedChanged, Custom.CheckedChanged, txtSeparator.TextChanged, FirstRowIsFixed.CheckedChanged
        ShowPreview()
    End Sub

    ''' <summary>
    ''' 所选的分隔符；选了其他而没有输入时为空字符串
    ''' </summary>
    Private Function Separator() As String
        ' Tab is tested before Comma; when neither is checked, the text of txtSeparator is
        ' returned as typed, untrimmed.
        If Tab.Checked Then Return ControlChars.Tab
        If Comma.Checked Then Return ","
        Return txtSeparator.Text
    End Function

    ''' <summary>
    ''' 表格中预览按当前选项读出的文件内容
    ''' </summary>
    Private Sub ShowPreview()
        ' The preview is cleared rather than read when there is no file or no separator, because
        ' SplitLine would match an empty separator at every position without advancing.
        If FileName Is Nothing OrElse Separator() = "" Then
            Grid.DataSource = Nothing
        Else
            Grid.DataSource = ReadText(FileName, Separator(), FirstRowIsFixed.Checked)
        End If
    End Sub

    ''' <summary>
    ''' The checks run in the same order as in ShowPreview, each with its own message; the dialog
    ''' stays open until both pass.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If FileName Is Nothing Then
            MessageBox.Show(Me, "请先选择要导入的文本文件。", Text)
        ElseIf Separator() = "" Then
            MessageBox.Show(Me, "请输入分隔符。", Text)
        Else
            ' The file is read again here rather than taken from the preview grid, so the new
            ' table reflects the file and options at the moment of the click; the form returned by
            ' AddTable is shown before this dialog closes with OK.
            ProjectFunction.AddTable(ReadText(FileName, Separator(), FirstRowIsFixed.Checked)).Show()
            DialogResult = DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' 把分隔的文本文件读成一个表，表名为文件名。firstRowIsFixed 为 True 时首行是列名，
    ''' 否则各列名为“第N列”；空行跳过，缺少的值为空。
    ''' </summary>
    Friend Shared Function ReadText(ByVal fileName As String, ByVal separator As String, ByVal firstRowIsFixed As Boolean) As System.Data.DataTable
        Dim rows As New List(Of String())
        For Each line As String In IO.File.ReadAllLines(fileName)
            ' Lines that are empty or whitespace only are dropped before counting, so they never
            ' produce rows or affect the header row.
            If line.Trim() <> "" Then rows.Add(SplitLine(line, separator))
        Next
        Dim dt As New System.Data.DataTable(IO.Path.GetFileNameWithoutExtension(fileName))
        ' The column count is that of the widest line, for example lines of 3, 5 and 4 fields give
        ' 5 columns; a file with no usable lines gives a table with no columns and no rows.
        Dim count As Integer = If(rows.Count = 0, 0, rows.Max(Function(r) r.Length))
        For i As Integer = 0 To count - 1
            Dim name As String = ""
            ' A header is taken only if the first line has a field at position i; it is trimmed
            ' before use.
            If firstRowIsFixed AndAlso i < rows(0).Length Then name = rows(0)(i).Trim()
            ' Blank or repeated header names fall back to the 1-based position, so headers "A,,A"
            ' give A, 第2列 and 第3列.
            If name = "" OrElse dt.Columns.Contains(name) Then name = "第" & (i + 1) & "列"
            dt.Columns.Add(name, GetType(String))
        Next
        ' Starting at 1 skips the header line; with no rows the loop does not run, so rows(0) is
        ' never read for an empty file.
        For r As Integer = If(firstRowIsFixed, 1, 0) To rows.Count - 1
            ' The field array fills the columns from the left; a line with fewer fields leaves its
            ' remaining columns empty.
            dt.Rows.Add(rows(r))
        Next
        Return dt
    End Function

    ''' <summary>
    ''' 按分隔符拆分一行。以双引号开头的值可以含分隔符，其中两个连续的双引号表示一个双引号。
    ''' </summary>
    Friend Shared Function SplitLine(ByVal line As String, ByVal separator As String) As String()
        Dim fields As New List(Of String)
        Dim sb As New System.Text.StringBuilder
        ' quoted is true only inside a value that opened with a double quote and has not yet
        ' reached its closing quote.
        Dim quoted As Boolean = False
        Dim i As Integer = 0
        Do While i < line.Length
            Dim c As Char = line(i)
            If quoted Then
                If c <> """"c Then
                    sb.Append(c)
                ElseIf i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                    sb.Append(c)
                    i += 1
                Else
                    ' A single quote ends quoting; any characters after it are appended as plain
                    ' text until the next separator.
                    quoted = False
                End If
            ElseIf c = """"c AndAlso sb.Length = 0 Then
                quoted = True
            ElseIf String.CompareOrdinal(line, i, separator, 0, separator.Length) = 0 Then
                fields.Add(sb.ToString())
                sb.Clear()
                ' The index jumps past the whole separator, and Continue skips the single-step
                ' increment below.
                i += separator.Length
                Continue Do
            Else
                sb.Append(c)
            End If
            i += 1
        Loop
        ' The last field is always added, so "a,b," gives three fields with an empty last one, and
        ' a line without separators gives one.
        fields.Add(sb.ToString())
        Return fields.ToArray()
    End Function

End Class
