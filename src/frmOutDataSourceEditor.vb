Option Compare Text

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Partial form; its text box, buttons and label are declared in the designer file.
''' </summary>
Friend Class frmOutDataSourceEditor
    ''' <summary>
    ''' The row being edited. Only its ConnectionString column is written, and only by the OK
    ''' handler.
    ''' </summary>
    Dim row As DataRow
    ''' <summary>
    ''' Holds the connection from the latest test. Each test click replaces it with a new
    ''' connection.
    ''' </summary>
    Dim ole As OleDbConnection
    ''' <summary>
    ''' Becomes True only when OK writes a new connection string, so the caller can tell the row
    ''' changed.
    ''' </summary>
    Friend MustReload As Boolean

    ''' <summary>
    ''' 编辑外部数据源行（名称、连接字符串）的连接字符串
    ''' </summary>
    Friend Sub New(ByVal row As DataRow)
        InitializeComponent()
        Me.row = row
        ' Convert.ToString turns DBNull into an empty string, so a row with no connection string
        ' opens with an empty box.
        TextBox1.Text = Convert.ToString(row("ConnectionString"))
    End Sub

    ''' <summary>
    ''' 选择 Access 数据库或 Excel 文件，生成它的连接字符串
    ''' </summary>
    Private Sub btnCreator_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCreator.Click
        Using dlg As New OpenFileDialog With {.Filter = "Access 数据库(*.mdb;*.accdb)|*.mdb;*.accdb|Excel 文件(*.xls;*.xlsx)|*.xls;*.xlsx"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' The extension is lowercased first, so ".XLS" and ".xls" take the same case. ".accdb"
            ' has no case of its own and falls to Case Else, which uses the ACE provider with no
            ' Extended Properties.
            Select Case IO.Path.GetExtension(dlg.FileName).ToLowerInvariant()
                Case ".mdb"
                    TextBox1.Text = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dlg.FileName
                Case ".xls"
                    ' HDR=Yes makes the provider read the first worksheet row as column names
                    ' rather than data.
                    TextBox1.Text = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dlg.FileName & ";Extended Properties=""Excel 8.0;HDR=Yes"""
                Case ".xlsx"
                    TextBox1.Text = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dlg.FileName & ";Extended Properties=""Excel 12.0 Xml;HDR=Yes"""
                Case Else
                    TextBox1.Text = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & dlg.FileName
            End Select
        End Using
    End Sub

    ''' <summary>
    ''' 用连接字符串打开连接，报告能否连接
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Try
            ' The text is tested untrimmed as typed, while OK stores the trimmed text.
            ole = New OleDbConnection(TextBox1.Text)
            ole.Open()
            ole.Close()
            MessageBox.Show(Me, "连接成功。", Text)
        Catch ex As Exception
            ' Any failure is reported here instead of being thrown. This includes a malformed
            ' string rejected by the constructor before Open runs.
            MessageBox.Show(Me, "无法连接：" & ex.Message, Text)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Text of only spaces counts as empty, so a blank connection string is never written to
        ' the row.
        If TextBox1.Text.Trim() = "" Then
            MessageBox.Show(Me, "请输入连接字符串。", Text)
            Exit Sub
        End If
        row("ConnectionString") = TextBox1.Text.Trim()
        MustReload = True
        ' Setting DialogResult closes the modal form and hands OK back to the caller.
        DialogResult = DialogResult.OK
    End Sub
End Class
