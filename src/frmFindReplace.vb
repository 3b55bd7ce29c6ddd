Option Compare Text

''' <summary>
''' Finds and replaces text in the cells of a table's visible grid columns, walking them as one flat
''' sequence of cells.
''' </summary>
Friend Class frmFindReplace


    Public WriteOnly Property IsReplaceWindow() As Boolean
        Set(ByVal value As Boolean)
            ' Height is 311 when true and 193 otherwise; the property has no getter.
            Me.Height = IIf(value, 311, 193)
        End Set
    End Property

    ''' <summary>
    ''' tbl is the table being searched. currentIndex is the flat index of the last match, row ×
    ''' column count + column position, or -1 when nothing is found.
    ''' </summary>
    Private tbl As Table
    ''' <summary>
    ''' For example, with 3 searched columns, index 7 means view row 2, column position 1.
    ''' </summary>
    Private currentIndex As Integer
    ''' <summary>
    ''' Shared, so these values are common to every instance of this form.
    ''' </summary>
    Private Shared MatchModeValue As Integer
    ''' <summary>
    ''' The three shared values are saved in FormClosed and applied in the constructor, so a new
    ''' window reopens with the last modes used.
    ''' </summary>
    Private Shared ReplaceModeValue As Integer
    Private Shared CaseSensitiveValue As Boolean

    Private Sub ContentFind_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContentFind.TextChanged
        ' A change to the search text, column, match mode or case setting resets currentIndex to
        ' -1.
        currentIndex = -1
    End Sub


    Private Sub ColList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ColList.SelectedIndexChanged
        currentIndex = -1
    End Sub

    Private Sub MatchMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MatchMode.SelectedIndexChanged
        currentIndex = -1
    End Sub

    Private Sub CaseSensitive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CaseSensitive.CheckedChanged
        currentIndex = -1
    End Sub

    ''' <summary>
    ''' 在 table 中查找和替换；ColList 的第一项是所有列，其余为表格中显示的列
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        tbl = table
        ' nameMap maps grid header text to the bound column name. When header texts repeat, only
        ' the first column is kept.
        nameMap = New Dictionary(Of String, String)
        ' Item 0 is "all columns", so a SelectedIndex above 0 always names one column.
        ColList.Items.Add("所有列")
        For Each column As DataGridViewColumn In table.Grid.Columns
            If column.Visible AndAlso Not nameMap.ContainsKey(column.HeaderText) Then
                nameMap.Add(column.HeaderText, column.DataPropertyName)
                ColList.Items.Add(column.HeaderText)
            End If
        Next
        ColList.SelectedIndex = 0
        If table.CurrentColName IsNot Nothing Then
            ' Preselects the header whose column is the table's current column. If none matches,
            ' "all columns" stays selected.
            For Each pair As KeyValuePair(Of String, String) In nameMap
                If pair.Value = table.CurrentColName Then ColList.SelectedItem = pair.Key
            Next
        End If
        MatchMode.SelectedIndex = MatchModeValue
        ReplaceMode.SelectedIndex = ReplaceModeValue
        CaseSensitive.Checked = CaseSensitiveValue
        ' -1 makes the first Find start at cell 0.
        currentIndex = -1
    End Sub

    Private Sub frmFindReplace_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        MatchModeValue = MatchMode.SelectedIndex
        ReplaceModeValue = ReplaceMode.SelectedIndex
        CaseSensitiveValue = CaseSensitive.Checked
    End Sub

    ''' <summary>
    ''' 查找的各列：所选的一列，或表格中显示的所有列
    ''' </summary>
    Private Function SearchColumns() As List(Of String)
        Dim cols As New List(Of String)
        If ColList.SelectedIndex > 0 Then
            cols.Add(nameMap(CStr(ColList.SelectedItem)))
        Else
            cols.AddRange(nameMap.Values)
        End If
        Return cols
    End Function

    ''' <summary>
    ''' 单元格的内容 text 是否按匹配方式（包含、等于、开头是、结尾是）和大小写设置与查找内容相符
    ''' </summary>
    Private Function IsMatch(ByVal text As String) As Boolean
        Dim find As String = ContentFind.Text
        ' An empty search text never matches, so Find reports nothing found and Replace All
        ' changes nothing.
        If find = "" Then Return False
        ' An explicit comparison is passed, so Option Compare Text does not affect matching.
        Dim comparison As StringComparison = If(CaseSensitive.Checked, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Select Case MatchMode.SelectedIndex
            Case 1
                Return String.Equals(text, find, comparison)
            Case 2
                Return text.StartsWith(find, comparison)
            Case 3
                Return text.EndsWith(find, comparison)
            Case Else
                ' Index 0, and no selection at all, mean "contains".
                Return text.IndexOf(find, comparison) >= 0
        End Select
    End Function

    Private Function CellText(ByVal index As Integer, ByVal cols As List(Of String)) As String
        ' Integer division gives the view row and Mod gives the column. DBNull converts to an
        ' empty string.
        Return Convert.ToString(CType(tbl.View(index \ cols.Count), DataRowView)(cols(index Mod cols.Count)))
    End Function

    ''' <summary>
    ''' 从上次找到的单元格之后（条件改变后从头）逐行查找，到末尾后从头接着找；找到时把表格的当前单元格移到那里
    ''' </summary>
    Private Function Find() As Boolean
        Dim cols As List(Of String) = SearchColumns()
        ' With no rows or no columns, total is 0, the loop is skipped and Find returns False.
        Dim total As Integer = tbl.View.Count * cols.Count
        For i As Integer = 1 To total
            ' Wraps around, for example with total 6 and currentIndex 4 it checks 5,0,1,2,3,4, so
            ' the previous match is tried last.
            Dim index As Integer = (currentIndex + i) Mod total
            If IsMatch(CellText(index, cols)) Then
                currentIndex = index
                Dim grid As FoxGrid = tbl.Grid
                For Each column As DataGridViewColumn In grid.Columns
                    ' The view position is used directly as the grid row index.
                    If column.DataPropertyName = cols(index Mod cols.Count) Then grid.CurrentCell = grid.Rows(index \ cols.Count).Cells(column.Index)
                Next
                Return True
            End If
        Next
        ' Resetting means the next search starts again from the first cell.
        currentIndex = -1
        Return False
    End Function

    Private Sub FindNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FindNext.Click
        If Not Find() Then MessageBox.Show(Me, "找不到 """ & ContentFind.Text & """。", Text)
    End Sub

    ''' <summary>
    ''' 按替换方式替换行 drv 中列 col 的内容：只替换匹配的部分，或替换整个单元格；替换成空文字时为空值
    ''' </summary>
    Private Sub ReplaceCell(ByVal drv As DataRowView, ByVal col As String)
        Dim text As String = ContentReplace.Text
        If ReplaceMode.SelectedIndex <> 1 Then
            ' Unless mode 1 (whole cell) is chosen, every occurrence in the cell is replaced even
            ' in equals or starts-with mode, for example "abab" with "ab"→"x" becomes "xx".
            text = Replace(Convert.ToString(drv(col)), ContentFind.Text, ContentReplace.Text, 1, -1, If(CaseSensitive.Checked, CompareMethod.Binary, CompareMethod.Text))
        End If
        ' An empty result is stored as DBNull, not as an empty string.
        drv.Row(col) = If(text = "", CObj(DBNull.Value), text)
    End Sub

    ''' <summary>
    ''' 替换找到的单元格，再找下一个；还没有找到单元格时先查找
    ''' </summary>
    Private Sub cmdReplace_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReplace.Click
        Dim cols As List(Of String) = SearchColumns()
        ' The found cell is checked again because the view or the search settings may have changed
        ' since it was found. If it no longer matches, nothing is replaced and only the next match
        ' is found.
        If currentIndex >= 0 AndAlso currentIndex < tbl.View.Count * cols.Count AndAlso IsMatch(CellText(currentIndex, cols)) Then
            ReplaceCell(CType(tbl.View(currentIndex \ cols.Count), DataRowView), cols(currentIndex Mod cols.Count))
        End If
        ' PerformClick reuses FindNext, including its not-found message.
        FindNext.PerformClick()
    End Sub

    Private Sub cmdReplaceAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReplaceAll.Click
        ' Ends any pending grid edit so that its value is in the row before searching.
        If tbl.Grid IsNot Nothing Then tbl.Grid.EndEdit()
        Dim cols As List(Of String) = SearchColumns()
        ' The rows are copied first because replacing values can re-sort or re-filter the live
        ' view while it is being looped over.
        Dim rows As New List(Of DataRowView)
        For Each drv As DataRowView In tbl.View
            rows.Add(drv)
        Next
        For r As Integer = 0 To rows.Count - 1
            For c As Integer = 0 To cols.Count - 1
                If IsMatch(Convert.ToString(rows(r)(cols(c)))) Then ReplaceCell(rows(r), cols(c))
            Next
        Next
        currentIndex = -1
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private nameMap As Dictionary(Of String, String)
End Class
