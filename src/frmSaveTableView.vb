''' <summary>
''' Saves the table's view; the checkboxes choose which settings are kept.
''' </summary>
Friend Class frmSaveTableView

    Private CurrentTable As Table

    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        CurrentTable = table
    End Sub

    ''' <summary>
    ''' 列出本表已有的视图，选中已有的名称即替换该视图
    ''' </summary>
    Private Sub frmSaveTableView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' ViewsTable holds views for every table; rows are matched on their Table value against
        ' this table's display name.
        For Each r As DataRow In Table.ViewsTable.Rows
            If CStr(r("Table")) = CurrentTable._displayName Then ComboBox1.Items.Add(r("Name"))
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A blank or all-space name keeps the dialog open.
        If ComboBox1.Text.Trim = "" Then
            MessageBox.Show(Me, "请输入视图名称！", Text)
            Exit Sub
        End If
        ' The flags go in this fixed order: sort, filter, column position, column visibility,
        ' column width, print info, merge, subtotal, row height.
        CurrentTable.SaveView(ComboBox1.Text.Trim, {chkSort.Checked, chkFilter.Checked, ChkColPosition.Checked, ChkColVisible.Checked, chkColWidth.Checked, ChkPrintInfo.Checked, chkMerge.Checked, chkSubtotal.Checked, chkRowHeight.Checked})
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
