' Shows in a grid the rows returned by an SQL statement on a given OLE DB connection. The
' statement runs once on construction and again on each refresh click, and each run reads the
' current, possibly edited, text of TextBox1.
Option Compare Text
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Friend Class frmOuterTablePreview

    Private cn As OleDbConnection

    ''' <summary>
    ''' 在连接上预览 SQL 语句的结果；修改后的语句留在 TextBox1 中
    ''' </summary>
    Friend Sub New(ByVal connection As OleDbConnection, ByVal sql As String)
        InitializeComponent()
        cn = connection
        TextBox1.Text = sql
        ShowPreview()
    End Sub

    Private Sub RefreshPreview(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        ShowPreview()
    End Sub

    ''' <summary>
    ''' 执行 TextBox1 中的查询语句，并在 C1FlexGrid1 中显示结果。
    ''' </summary>
    Private Sub ShowPreview()
        Dim dt As New System.Data.DataTable
        Try
            Using da As New OleDbDataAdapter(TextBox1.Text, cn)
                da.Fill(dt)
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "预览", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' On failure the message is shown and the grid keeps its previous data source.
            Return
        End Try
        C1FlexGrid1.DataSource = dt
    End Sub

End Class
