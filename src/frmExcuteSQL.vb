Option Compare Text

''' <summary>
''' Dialog for SQL against a data source; its controls come from the designer partial.
''' </summary>
Public Class frmExcuteSQL

    ''' <summary>
    ''' Fills the list with the names from the data source table, so cmbDataSource.Text is a data
    ''' source name.
    ''' </summary>
    Private Sub frmExcuteSQL_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For Each r As DataRow In ProjectFunction.OuterDataSources().Rows
            cmbDataSource.Items.Add(r("Name"))
        Next
    End Sub

    ''' <summary>
    ''' 在所选数据源上执行语句：查询语句预览其结果，其他语句报告影响的行数（需要 Windows 的 OLE DB 提供程序）
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        If cmbDataSource.SelectedIndex < 0 Then
            MessageBox.Show(Me, "请选择数据源。", Text)
            Exit Sub
        ElseIf txtSql.Text.Trim() = "" Then
            MessageBox.Show(Me, "请输入SQL语句。", Text)
            Exit Sub
        End If
        Try
            ' The connection stays open while the preview dialog is shown and is disposed when the
            ' Using ends.
            Using cn As OleDb.OleDbConnection = ProjectFunction.OpenOuterConnection(cmbDataSource.Text)
                ' Only text that begins with SELECT, ignoring leading spaces and case, is
                ' previewed. Any other statement, including other query forms, goes to
                ' ExecuteNonQuery.
                If txtSql.Text.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase) Then
                    Using f As New frmOuterTablePreview(cn, txtSql.Text)
                        f.ShowDialog(Me)
                    End Using
                Else
                    Using cmd As New OleDb.OleDbCommand(txtSql.Text, cn)
                        ' ExecuteNonQuery returns the affected row count, or -1 for statements
                        ' that do not report one.
                        Label3.Text = "已执行，影响 " & cmd.ExecuteNonQuery() & " 行。"
                    End Using
                End If
            End Using
        Catch ex As OleDb.OleDbException
            ' Only OleDbException is caught, and it is shown as a message. Other exceptions
            ' propagate.
            MessageBox.Show(Me, ex.Message, Text)
        End Try
    End Sub

End Class
