Option Compare Text

''' <summary>
''' Edits the report rows for the current table in place, and rolls them back unless the dialog
''' closes with OK.
''' </summary>
Public Class frmExcelReport


    ''' <summary>
    ''' dv shows only the current table's rows sorted by Name, so dv.Find(name) gives the ListBox
    ''' index. dm tracks which view row the ListBox has selected.
    ''' </summary>
    Private dv As DataView
    ''' <summary>
    ''' Declared WithEvents so its events can be handled with Handles dm.
    ''' </summary>
    Private WithEvents dm As CurrencyManager
    ''' <summary>
    ''' dt is the project's reports table itself, so every add, rename and delete here changes it
    ''' directly until RejectChanges undoes them.
    ''' </summary>
    Private dt As System.Data.DataTable

    ''' <summary>
    ''' 报表所属的数据表名称，打开时为当前表
    ''' </summary>
    Private _tableName As String

    ''' <summary>
    ''' 属性表所显示的报表行
    ''' </summary>
    Private _sheetRow As DataRow

    ''' <summary>
    ''' 列出当前表的报表（项目的报表表中 TableName 为当前表的行）
    ''' </summary>
    Private Sub frmExcelReport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _tableName = GlobalProperties.CurrentTable._displayName
        dt = XLS.ReportCollection.ReportsTable()
        ' Accepting here sets the baseline that RejectChanges on cancel returns to, so changes
        ' made before this dialog opened are kept.
        dt.AcceptChanges()
        ' Doubling single quotes keeps the filter valid, for example a table named O'Neil becomes
        ' 'O''Neil'.
        dv = New DataView(dt, "TableName = '" & _tableName.Replace("'", "''") & "'", "Name", DataViewRowState.CurrentRows)
        ListBox1.DisplayMember = "Name"
        ListBox1.DataSource = dv
        ' The BindingContext manager for dv is the one the ListBox uses, so PositionChanged fires
        ' whenever the selection moves.
        dm = CType(Me.BindingContext(dv), CurrencyManager)
        ShowSheet()
    End Sub

    Private Sub dm_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dm.PositionChanged
        ShowSheet()
    End Sub

    ''' <summary>
    ''' 属性表显示当前报表的模板文件、目标文件和自由合并
    ''' </summary>
    Private Sub ShowSheet()
        ' StoreSheet must run before _sheetRow is replaced, or the grid's edits to the previously
        ' shown row would be lost.
        StoreSheet()
        _sheetRow = Nothing
        If dm.Position < 0 Then
            PropertyGrid1.SelectedObject = Nothing
            Return
        End If
        Dim row As DataRow = CType(dm.Current, DataRowView).Row
        _sheetRow = row
        ' DBNull is shown as an empty string or as False, so the grid never receives a null.
        PropertyGrid1.SelectedObject = New XLS.ReportProperty With {.Template = If(IsDBNull(row("Template")), "", CStr(row("Template"))), .FileName = If(IsDBNull(row("FileName")), "", CStr(row("FileName"))), .MergeFree = Not IsDBNull(row("MergeFree")) AndAlso CBool(row("MergeFree"))}
    End Sub

    ''' <summary>
    ''' 把属性表中的设置写回它所显示的报表行
    ''' </summary>
    Private Sub StoreSheet()
        ' Deleting an added row detaches it, and deleting any other row marks it Deleted. Writing
        ' to either would throw, so such rows are skipped.
        If _sheetRow Is Nothing OrElse _sheetRow.RowState = DataRowState.Deleted OrElse _sheetRow.RowState = DataRowState.Detached Then Return
        Dim sheet As XLS.ReportProperty = CType(PropertyGrid1.SelectedObject, XLS.ReportProperty)
        _sheetRow("Template") = sheet.Template
        _sheetRow("FileName") = sheet.FileName
        _sheetRow("MergeFree") = sheet.MergeFree
    End Sub

    ''' <summary>
    ''' 当前表中没有的报表名称
    ''' </summary>
    Private Function IsNewName(ByVal name As String) As Boolean
        Return dt.Select("Name = '" & name.Replace("'", "''") & "' AND TableName = '" & _tableName.Replace("'", "''") & "'").Length = 0
    End Function

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' Takes the smallest unused number, for example with 报表1 and 报表3 present the new name is
        ' 报表2.
        Dim n As Integer = 1
        Do Until IsNewName("报表" & n)
            n += 1
        Loop
        Dim row As DataRow = dt.NewRow()
        row("Name") = "报表" & n
        row("TableName") = _tableName
        row("MergeFree") = False
        dt.Rows.Add(row)
        ' The new row sorts into the view by name, so its index is looked up rather than assumed
        ' to be last.
        ListBox1.SelectedIndex = dv.Find("报表" & n)
        ShowSheet()
    End Sub

    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRename.Click
        If dm.Position < 0 Then Return
        Dim row As DataRow = CType(dm.Current, DataRowView).Row
        Dim name As String = InputBox("请输入报表名称：", "重命名报表", CStr(row("Name"))).Trim
        If name = "" OrElse name = CStr(row("Name")) Then Return
        If Not IsNewName(name) Then
            MessageBox.Show(Me, "已有名为 " & name & " 的报表。", Me.Text)
            Return
        End If
        row("Name") = name
        ' Renaming can move the row within the sorted view, so the selection is looked up again by
        ' the new name.
        ListBox1.SelectedIndex = dv.Find(name)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If dm.Position < 0 Then Return
        ' ShowSheet's StoreSheet skips this row now that it is Deleted or Detached.
        CType(dm.Current, DataRowView).Row.Delete()
        ShowSheet()
    End Sub

    ''' <summary>
    ''' 预览：生成当前报表，生成后用系统程序打开目标文件
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        If dm.Position < 0 Then Return
        ' Writes the grid's current values into the row before the report is looked up by name and
        ' built.
        StoreSheet()
        Dim report As XLS.Report = XLS.XLSFunctions.Reports(CStr(CType(dm.Current, DataRowView).Row("Name")))
        If report Is Nothing OrElse Not report.Build() Then Return
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' On Unix the file is handed to xdg-open with its path quoted so spaces survive.
            ' Elsewhere Process.Start with a file name opens it with its associated program.
            Process.Start(New ProcessStartInfo("xdg-open", """" & report.FileName & """") With {.UseShellExecute = False})
        Else
            Process.Start(report.FileName)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        StoreSheet()
        ' Committing here means a later RejectChanges has nothing to undo.
        dt.AcceptChanges()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' 不是按确定关闭时，放弃本次的修改
    ''' </summary>
    Private Sub frmExcelReport_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' RejectChanges undoes every add, rename, delete and property change made since the last
        ' AcceptChanges.
        If Me.DialogResult <> DialogResult.OK Then dt.RejectChanges()
    End Sub

End Class
