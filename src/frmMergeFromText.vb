Option Compare Text
''' <summary>
''' Merge dialog; IgnorePrimaryKey, SkipExistRow or UpdateExistRow choose how matching rows are
''' handled.
''' </summary>
Friend Class frmMergeFromText
    ''' <summary>
    ''' Nothing until assigned, so set it before any merge.
    ''' </summary>
    Friend FileName As String

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 没有指定文件时先选择要合并的文本文件
    ''' </summary>
    Private Sub frmMergeFromText_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The file dialog appears only when no FileName was preset; cancelling it leaves FileName
        ' as Nothing and the preview empty.
        If FileName Is Nothing AndAlso dlg.ShowDialog(Me) = DialogResult.OK Then FileName = dlg.FileName
        ShowPreview()
    End Sub

    ''' <summary>
    ''' There is no first-row option here, because the file's first line must always supply the
    ''' column names used to match the current table.
    ''' </summary>
    Private Sub Option_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles Tab.CheckedChanged, Comma.CheckedChanged, Custom.CheckedChanged, txtSeparator.TextChanged
        ShowPreview()
    End Sub

    ''' <summary>
    ''' 所选的分隔符；选了其他而没有输入时为空字符串
    ''' </summary>
    Private Function Separator() As String
        ' Same precedence as in the import dialog: Tab, then Comma, then the text of txtSeparator.
        If Tab.Checked Then Return ControlChars.Tab
        If Comma.Checked Then Return ","
        Return txtSeparator.Text
    End Function

    ''' <summary>
    ''' 表格中预览文件内容，首行是列名
    ''' </summary>
    Private Sub ShowPreview()
        If FileName Is Nothing OrElse Separator() = "" Then
            Grid.DataSource = Nothing
        Else
            ' Passing True makes the grid show the file's first line as column headers, as the
            ' merge will use it.
            Grid.DataSource = frmImportFromText.ReadText(FileName, Separator(), True)
        End If
    End Sub

    ''' <summary>
    ''' 把文件的行合并到当前表，列按首行的列名对应
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If FileName Is Nothing Then
            MessageBox.Show(Me, "请先选择要合并的文本文件。", Text)
        ElseIf Separator() = "" Then
            MessageBox.Show(Me, "请输入分隔符。", Text)
        Else
            Try
                ' The file is read again at click time and merged into the entry of
                ' GlobalProperties.DataTables named after the current table's base table, with the
                ' two check boxes passed as flags.
                GlobalProperties.DataTables(GlobalProperties.CurrentTable.BaseTable.TableName).Merge(frmImportFromText.ReadText(FileName, Separator(), True), UpdateExistRow.Checked, IgnorePrimaryKey.Checked)
                DialogResult = DialogResult.OK
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
                MessageBox.Show(Me, "无法合并：" & ex.Message, Text)
            End Try
        End If
    End Sub

End Class
