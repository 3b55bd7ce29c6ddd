Option Compare Text
''' <summary>
''' Lists a table's saved extended settings of one kind, and lets the user rename, delete or apply
''' the selected one. On load, a DataView over the shared settings table is filtered to this table
''' and kind and bound to ListBox1. The CurrencyManager from that binding tracks the selected row,
''' and every button acts on that row through CurrentSetting.
''' </summary>
Public Class frmExtendTableSettingList
    Private dt As System.Data.DataTable
    ''' <summary>
    ''' A DataView sorts and filters rows without changing the underlying DataTable.
    ''' </summary>
    Private dv As System.Data.DataView
    Private cm As CurrencyManager

    Private m_Table As Table
    Private m_Type As ExtendTablePropertyTypeEnum

    ''' <summary>
    ''' 列出 table 的 kind 类型的扩展设置
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal kind As ExtendTablePropertyTypeEnum)
        InitializeComponent()
        m_Table = table
        m_Type = kind
        Text = Table.ExtendKindCaption(kind)
    End Sub

    Private Sub frmExtendTableSettingList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dt = Table.ExtendSettingsTable
        dv = New System.Data.DataView(dt)
        ' The filter keeps only rows of this table and kind, so the list, the duplicate check and
        ' the selection all see just those rows.
        dv.RowFilter = m_Table.ExtendSettingFilter(m_Type)
        ListBox1.DisplayMember = "Name"
        ListBox1.DataSource = dv
        cm = CType(BindingContext(dv), CurrencyManager)
    End Sub

    Private ReadOnly Property CurrentSetting() As DataRow
        Get
            ' Position is -1 when the filtered view is empty, and every button then does nothing.
            If cm.Position < 0 Then Return Nothing
            Return CType(cm.Current, DataRowView).Row
        End Get
    End Property

    ''' <summary>
    ''' 新名称不能为空，也不能与本表这一类型的其它设置重名
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim row As DataRow = CurrentSetting
        If row Is Nothing Then Exit Sub
        Dim name As String = InputBox("请输入新名称：", "重命名", CStr(row("Name"))).Trim
        ' A blank name or the unchanged name is ignored.
        If name = "" OrElse name = CStr(row("Name")) Then Exit Sub
        ' Checks duplicates only among the rows in the filtered view; under Option Compare Text,
        ' "Sum" and "sum" count as the same name.
        If dv.Cast(Of DataRowView).Any(Function(v) CStr(v("Name")) = name) Then
            MessageBox.Show(Me, "已经存在名为 " & name & " 的设置！", Text)
            Exit Sub
        End If
        row("Name") = name
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim row As DataRow = CurrentSetting
        ' Removing the row from the underlying table also drops it from the view and the list.
        If row IsNot Nothing Then dt.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' 对本表应用所选的设置；设置有误时说明原因，留在窗口中
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim row As DataRow = CurrentSetting
        If row Is Nothing Then Exit Sub
        Try
            m_Table.ApplyExtendSetting(row)
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
            MessageBox.Show(Me, ex.Message, Text)
            Exit Sub
        End Try
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
