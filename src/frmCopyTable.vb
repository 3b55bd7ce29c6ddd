Option Compare Text

Public Class frmCopyTable

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so it must run before any of them is
    ''' used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 在表达式编辑器中编写筛选条件
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The editor gets the current table's base table, and its result is copied back only on
        ' OK, so cancelling leaves the filter unchanged.
        Using f As New frmExpressionEditor(GlobalProperties.CurrentTable.BaseTable)
            f.txtExpression.Text = txtExpression.Text
            If f.ShowDialog(Me) = DialogResult.OK Then txtExpression.Text = f.txtExpression.Text
        End Using
    End Sub

    ''' <summary>
    ''' 复制当前表的结构，选了复制数据时再复制符合筛选条件的行，作为新表加入项目；表名有误时留在窗口中
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim name As String = txtName.Text.Trim
        Dim source As System.Data.DataTable = GlobalProperties.CurrentTable.BaseTable
        ' Clone copies the column schema but no rows, so without "copy data" checked the new table
        ' is empty.
        Dim copy As System.Data.DataTable = source.Clone
        Try
            ' Both checks throw ArgumentException so they fall into the Catch below, which shows
            ' the message and leaves the dialog open for another try. The prefix test ignores
            ' case.
            If name = "" OrElse name.StartsWith(ProjectFunction.SystemTablePrefix, StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("请输入有效的表名！")
            If FriendProperties.DbDataset.Tables.Contains(name) Then Throw New ArgumentException("已经存在名为 " & name & " 的表！")
            copy.TableName = name
            If RadioButton1.Checked Then
                ' An empty filter makes Select return every row. A bad expression throws an
                ' InvalidExpressionException, which derives from DataException, so it is caught
                ' below.
                For Each r As DataRow In source.Select(txtExpression.Text)
                    copy.ImportRow(r)
                Next
            End If
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
            ' Exiting before DialogResult is set keeps the modal dialog open.
            MessageBox.Show(Me, ex.Message, Text)
            Exit Sub
        End Try
        ' The caption is stored both as an extended property on the DataTable and on the object
        ' AddTable returns.
        copy.ExtendedProperties("Caption") = txtCaption.Text
        MainForm.Instance.AddTable(copy).DataTable.Caption = txtCaption.Text
        ' Setting DialogResult closes the modal dialog.
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
