''' <summary>
''' Lists the table's saved views so they can be renamed or deleted.
''' </summary>
Friend Class frmTableViewList

    Private ViewTable As System.Data.DataTable
    Private ViewData As System.Data.DataView
    Private Manager As System.Windows.Forms.CurrencyManager
    Private CurrentTable As Table

    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        CurrentTable = table
    End Sub

    ''' <summary>
    ''' 列出本表的视图
    ''' </summary>
    Private Sub frmTableViewList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ViewTable = Table.ViewsTable
        ViewData = New DataView(ViewTable)
        ' ViewFilter limits the shared ViewsTable to this table's views, and the list binds to
        ' this filtered view.
        ViewData.RowFilter = CurrentTable.ViewFilter
        ListBox1.DisplayMember = "Name"
        ListBox1.DataSource = ViewData
        ' The list box binds through this same manager, so Position follows the list selection.
        Manager = CType(BindingContext(ViewData), CurrencyManager)
    End Sub

    Private ReadOnly Property CurrentView() As DataRow
        Get
            ' Position is -1 when no views are listed.
            If Manager.Position < 0 Then Return Nothing
            Return CType(Manager.Current, DataRowView).Row
        End Get
    End Property

    ''' <summary>
    ''' 新名称不能为空，也不能与本表的其它视图重名
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim row As DataRow = CurrentView
        If row Is Nothing Then Exit Sub
        Dim name As String = InputBox("请输入新名称：", "重命名视图", CStr(row("Name"))).Trim
        ' Cancelling InputBox gives an empty string, so cancelling and keeping the same name both
        ' do nothing.
        If name = "" OrElse name = CStr(row("Name")) Then Exit Sub
        ' Only this table's views are checked, so another table may already use the same name.
        If ViewData.Cast(Of DataRowView).Any(Function(v) CStr(v("Name")) = name) Then
            MessageBox.Show(Me, "已经存在名为 " & name & " 的视图！", Text)
            Exit Sub
        End If
        ' The edit goes straight into the shared ViewsTable row.
        row("Name") = name
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim row As DataRow = CurrentView
        ' The row leaves ViewsTable itself, and the filtered view and the list update with it.
        If row IsNot Nothing Then ViewTable.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' 对本表应用所选的视图
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim row As DataRow = CurrentView
        If row Is Nothing Then Exit Sub
        CurrentTable.ApplyView(row)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
