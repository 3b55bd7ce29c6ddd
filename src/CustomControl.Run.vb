Option Compare Text

Partial Public Class CustomRecordGrid

    ''' <summary>
    ''' 显示 Table 所指的表的记录; 表有子表时, 下方每个子表一页（ChildTableTabPage）
    ''' </summary>
    Private Sub ShowTable()
        ' FindTable gives Nothing for an empty or unloaded name, and Grid.ShowTable receives that
        ' too.
        Dim t As Table = FindTable(TablePro)
        Grid.ShowTable(t)
        ' The pages are cleared on every call, so showing the table again does not duplicate child
        ' pages.
        Tabs.TabPages.Clear()
        If t IsNot Nothing Then
            ' Child tables are those whose _parentTable is t, with one page each in the order of
            ' GlobalProperties.Tables.
            For Each child As Table In GlobalProperties.Tables.Where(Function(x) x._parentTable Is t)
                Tabs.TabPages.Add(New ChildTableTabPage(child))
            Next
        End If
        ' The tab strip is hidden when there are no child tables.
        Tabs.Visible = Tabs.TabPages.Count > 0
    End Sub

    ''' <summary>
    ''' 子表的页面占记录表格高度的一半, 以显示子表的几行记录
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Integer division: a height of 301 gives a tab area of 150.
        Tabs.Height = Height \ 2
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' 项目中的表（没有时为 Nothing）
    ''' </summary>
    Friend Shared Function FindTable(ByVal name As String) As Table
        ' This guards against GlobalProperties.Tables being Nothing before a project is loaded.
        If String.IsNullOrEmpty(name) OrElse GlobalProperties.Tables Is Nothing Then Return Nothing
        Return GlobalProperties.Tables(name)
    End Function
End Class

Partial Public Class CustomTable

    ''' <summary>
    ''' 显示 Table 所指的表的记录
    ''' </summary>
    Private Sub ShowTable()
        Grid.ShowTable(CustomRecordGrid.FindTable(TablePro))
    End Sub

    ''' <summary>
    ''' 显示的列及其列宽, 如 日期|90|产品|120; 为空时显示表在记录窗口中显示的列
    ''' </summary>
    Public Property ColumnList() As String

    ''' <summary>
    ''' 单击列标题是否排序
    ''' </summary>
    Public Property AllowClickSort() As Boolean = True

    '显示复选框时行前的复选框列
    Private _checkColumn As DataGridViewCheckBoxColumn

    ''' <summary>
    ''' 是否在各行前显示复选框
    ''' </summary>
    Public Property ShowCheckBox() As Boolean
        Get
            Return _checkColumn IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            ' Setting the current value does nothing, so setting True twice does not insert a
            ' second column.
            If value = ShowCheckBox Then Return
            If value Then
                _checkColumn = New DataGridViewCheckBoxColumn With {.Name = "CheckBox", .HeaderText = "", .Width = 24}
                ' The column goes in at index 0 and is frozen, so it stays at the left while the
                ' grid scrolls horizontally.
                Grid.Columns.Insert(0, _checkColumn)
                _checkColumn.Frozen = True
            Else
                Grid.Columns.Remove(_checkColumn)
                _checkColumn = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' 绑定时生成的列: 设了显示列时只显示其中的列, 用其列宽; 不允许单击排序时不排序; 复选框列总是显示
    ''' </summary>
    Private Sub Grid_ColumnAdded(ByVal sender As Object, ByVal e As DataGridViewColumnEventArgs) Handles Grid.ColumnAdded
        ' The check box column is forced visible because its name never appears in ColumnList,
        ' which would otherwise hide it.
        If e.Column Is _checkColumn Then
            e.Column.Visible = True
            Exit Sub
        End If
        If Not AllowClickSort Then e.Column.SortMode = DataGridViewColumnSortMode.NotSortable
        If String.IsNullOrEmpty(ColumnList) Then Exit Sub
        ' ColumnList alternates names and widths: even indexes are column names, odd indexes are
        ' widths. Example: for "日期|90|产品|120", column 日期 gets width 90, and columns not named are
        ' hidden.
        Dim parts As String() = ColumnList.Split("|"c)
        e.Column.Visible = False
        For i As Integer = 0 To parts.Length - 1 Step 2
            ' With Option Compare Text, this comparison ignores case. Names are trimmed but widths
            ' are not.
            If parts(i).Trim() <> e.Column.DataPropertyName Then Continue For
            e.Column.Visible = True
            ' A missing or non-numeric width leaves the column's default width while still showing
            ' it.
            If i + 1 < parts.Length AndAlso IsNumeric(parts(i + 1)) Then e.Column.Width = CInt(parts(i + 1))
        Next
    End Sub
End Class

Partial Public Class CustomWebBrowser

    ''' <summary>
    ''' 显示网页的浏览器
    ''' </summary>
    Friend WithEvents Browser As WebBrowser

    Private AddressPro As String

    Public Sub New()
        ' The browser fills the whole control.
        Browser = New WebBrowser With {.Dock = DockStyle.Fill, .Name = "Browser"}
        Controls.Add(Browser)
    End Sub

    ''' <summary>
    ''' 网页地址: 设置后浏览器打开它
    ''' </summary>
    Public Property Address() As String
        Get
            Return AddressPro
        End Get
        Set(ByVal value As String)
            ' The value is stored first. An empty address is only stored, and the browser keeps
            ' the page it already shows.
            AddressPro = value
            If Not String.IsNullOrEmpty(value) Then Browser.Navigate(value)
        End Set
    End Property
End Class

Partial Public Class CustomChart

    ''' <summary>
    ''' 图表: 颜色和字体随本控件
    ''' </summary>
    Public ReadOnly Chart As New C1.Win.C1Chart.C1Chart With {.Dock = DockStyle.Fill, .Name = "Chart"}

    Public Sub New()
        ' The chart fills the control.
        Controls.Add(Chart)
    End Sub
End Class

Partial Public Class CustomMainTableGrid

    ''' <summary>
    ''' 主表的记录
    ''' </summary>
    Friend ReadOnly Grid As New RecordGrid With {.Dock = DockStyle.Fill, .Name = "Grid"}

    Public Sub New()
        Controls.Add(Grid)
        ' The main table is shown only when the project's tables are loaded. Otherwise the grid
        ' starts empty.
        If GlobalProperties.Tables IsNot Nothing Then Grid.ShowTable(GlobalProperties.MainTable)
    End Sub
End Class
