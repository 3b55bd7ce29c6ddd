Option Compare Text
Friend Class frmUserStyleEditor

    Private TableUserStyle As System.Data.DataTable
    ''' <summary>
    ''' Sorted on Name, so that Find can look styles up by name.
    ''' </summary>
    Private dv As System.Data.DataView
    ''' <summary>
    ''' WithEvents lets Handles clauses subscribe to Cm's events.
    ''' </summary>
    Private WithEvents Cm As CurrencyManager

    ''' <summary>
    ''' 项目的自定义样式，随项目保存：每行一个样式，名称、字体（加粗、下划线、删除线）和颜色（ARGB，0 为不设）
    ''' </summary>
    Friend Shared Function Styles() As System.Data.DataTable
        Dim t As System.Data.DataTable = ProjectFunction.SystemTable("UserStyles")
        ' The columns are created only while the system table has none, so later calls reuse the
        ' same schema.
        If t.Columns.Count = 0 Then
            t.Columns.Add("Name", GetType(String))
            For Each name As String In {"FontBold", "FontUnderLine", "FontStrikeout"}
                ' The defaults keep new rows from btnAdd free of DBNull, which the CBool and CInt
                ' calls in ShowStyle could not convert.
                t.Columns.Add(name, GetType(Boolean)).DefaultValue = False
            Next
            ' 0 is the no-colour value, and Color.FromArgb(0) turns it into fully transparent
            ' black when shown.
            t.Columns.Add("ForeColor", GetType(Integer)).DefaultValue = 0
            t.Columns.Add("BackColor", GetType(Integer)).DefaultValue = 0
        End If
        Return t
    End Function

    Private Sub frmUserStyleEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        TableUserStyle = Styles()
        ' CurrentRows hides deleted rows, so removed styles drop out of the list at once.
        dv = New System.Data.DataView(TableUserStyle, "", "Name", DataViewRowState.CurrentRows)
        ListBox1.DataSource = dv
        ListBox1.DisplayMember = "Name"
        ' This is the manager bound to the same view as ListBox1, so its position follows the list
        ' selection.
        Cm = CType(BindingContext(dv), CurrencyManager)
        ShowStyle()
    End Sub

    ''' <summary>
    ''' 在 PropertyGrid1 中显示当前样式
    ''' </summary>
    Private Sub ShowStyle() Handles Cm.PositionChanged, Cm.ListChanged
        ' An empty list or no current row clears the grid.
        If Cm.Position < 0 OrElse Cm.Count = 0 Then
            PropertyGrid1.SelectedObject = Nothing
            Return
        End If
        Dim row As DataRowView = CType(Cm.Current, DataRowView)
        ' The grid edits a fresh copy, not the row itself; changes reach the row only through
        ' PropertyValueChanged.
        PropertyGrid1.SelectedObject = New CellStyleProperty With {.Name = CStr(row("Name")), .FontBold = CBool(row("FontBold")), .FontUnderLine = CBool(row("FontUnderLine")), .FontStrikeout = CBool(row("FontStrikeout")), .ForeColor = Color.FromArgb(CInt(row("ForeColor"))), .BackColor = Color.FromArgb(CInt(row("BackColor")))}
    End Sub

    ''' <summary>
    ''' 把 PropertyGrid1 中改过的样式写回当前行
    ''' </summary>
    Private Sub PropertyGrid1_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        Dim style As CellStyleProperty = CType(PropertyGrid1.SelectedObject, CellStyleProperty)
        Dim row As DataRowView = CType(Cm.Current, DataRowView)
        ' Every field is written back, not only the changed one; EndEdit commits the row, and a
        ' new name can move it within the sorted view.
        row("Name") = style.Name
        row("FontBold") = style.FontBold
        row("FontUnderLine") = style.FontUnderLine
        row("FontStrikeout") = style.FontStrikeout
        row("ForeColor") = style.ForeColor.ToArgb
        row("BackColor") = style.BackColor.ToArgb
        row.EndEdit()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Numbering starts at the row count plus 1 and climbs past names already taken: with 3
        ' rows and 样式4 taken, the new style is 样式5.
        Dim i As Integer = TableUserStyle.Rows.Count + 1
        Do While dv.Find("样式" & i) >= 0
            i += 1
        Loop
        Dim row As DataRow = TableUserStyle.NewRow
        row("Name") = "样式" & i
        TableUserStyle.Rows.Add(row)
        Cm.Refresh()
        ' After Refresh, the new row's place in the sorted view is found and selected.
        Cm.Position = dv.Find("样式" & i)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A deletion can be undone by RejectChanges until AcceptChanges, so Restore or closing
        ' brings back a style accepted earlier.
        If Cm.Count > 0 Then Cm.RemoveAt(Cm.Position)
    End Sub

    ''' <summary>
    ''' 恢复：放弃上次确定以来的全部更改
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        ' The pending edit is cancelled first, so RejectChanges reverts to the last accepted
        ' state, undoing additions, deletions and edits.
        Cm.CancelCurrentEdit()
        TableUserStyle.RejectChanges()
        Cm.Refresh()
    End Sub

    ''' <summary>
    ''' 关闭时放弃没有确定的更改
    ''' </summary>
    Private Sub frmUserStyleEditor_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' After OK nothing is pending, so this only undoes work done since then.
        TableUserStyle.RejectChanges()
    End Sub

    ''' <summary>
    ''' Cancel only closes the form and never calls AcceptChange.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler leaves the form open after AcceptChange.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Call AcceptChange()
    End Sub

    ''' <summary>
    ''' 结束当前样式的编辑并接受全部更改；当前样式成为表格外观的自定义样式（UserStyle），各表格的单元格随即使用它
    ''' </summary>
    Private Sub AcceptChange()
        ' EndCurrentEdit commits the open edit, so AcceptChanges includes it.
        Cm.EndCurrentEdit()
        TableUserStyle.AcceptChanges()
        Dim lf As LookAndFeelProperty = ProjectFunction.LoadLookAndFeel()
        ' The selected style becomes UserStyle, and with no styles it is cleared to Nothing.
        lf.UserStyle = If(Cm.Count = 0, Nothing, CStr(CType(Cm.Current, DataRowView)("Name")))
        ProjectFunction.StoreProperties(lf, ProjectFunction.LookAndFeelTable)
        For Each t As Table In GlobalProperties.Tables
            ' The same look-and-feel object is handed to each table that has a grid.
            If t.Grid IsNot Nothing Then t.Grid.lf = lf
        Next
    End Sub

End Class
