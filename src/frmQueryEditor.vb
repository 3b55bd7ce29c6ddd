Option Compare Text

Imports System
Imports System.Windows.Forms
Imports System.Data

''' <summary>
''' Public, while the other editor forms in this namespace are Friend.
''' </summary>
Public Class frmQueryEditor
    ''' <summary>
    ''' The query row being edited. Only its DataSource and SQL columns are written, and only by OK.
    ''' </summary>
    Dim row As DataRow

    ''' <summary>
    ''' 编辑查询行（名称、数据源、SQL 语句）的数据源和语句
    ''' </summary>
    Friend Sub New(ByVal row As DataRow)
        InitializeComponent()
        Me.row = row
        ' Fills the combo with each outer data source's Name, in table order.
        For Each r As DataRow In ProjectFunction.OuterDataSources().Rows
            cmbDataSource.Items.Add(r("Name"))
        Next
        ' If the stored name is empty or not in the list, nothing is selected and SelectedIndex
        ' stays -1. Both Preview and OK then refuse to go on.
        cmbDataSource.SelectedItem = Convert.ToString(row("DataSource"))
        txtSql.Text = Convert.ToString(row("SQL"))
        Label3.Text = "名称：" & Convert.ToString(row("Name"))
    End Sub

    ''' <summary>
    ''' 在所选数据源上预览语句的结果（需要 Windows 的 OLE DB 提供程序）
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        If cmbDataSource.SelectedIndex < 0 Then
            MessageBox.Show(Me, "请选择数据源。", Text)
            Exit Sub
        End If
        ' The Using block closes the connection once the preview form is gone.
        Using cn As OleDb.OleDbConnection = ProjectFunction.OpenOuterConnection(cmbDataSource.Text)
            Using f As New frmOuterTablePreview(cn, txtSql.Text)
                f.ShowDialog(Me)
                ' The preview's text replaces the SQL however that dialog was closed, so edits
                ' made there are kept.
                txtSql.Text = f.TextBox1.Text
            End Using
        End Using
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        If cmbDataSource.SelectedIndex < 0 Then
            MessageBox.Show(Me, "请选择数据源。", Text)
        ElseIf txtSql.Text.Trim() = "" Then
            MessageBox.Show(Me, "请输入SQL语句。", Text)
        Else
            row("DataSource") = cmbDataSource.Text
            ' The SQL is stored trimmed. The Name column is shown but never changed here.
            row("SQL") = txtSql.Text.Trim()
            DialogResult = DialogResult.OK
        End If
    End Sub
End Class
