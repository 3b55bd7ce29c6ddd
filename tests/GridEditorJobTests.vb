Imports System.IO
Imports Evvivia

''' <summary>
''' Editing the main grid's cells: each column's settings (kept in DYNA_TableSettings) pick its editor,
''' the tree and join pickers among them.
''' </summary>
<Collection("GlobalProperties")>
Public Class GridEditorJobTests

    ''' <summary>
    ''' 订单 with a tree column 地区 (地区表 by 省|市), a tree column 产品 (产品表 by 类别|名称, 编号|名称 into
    ''' 产品|品名), a join column 客户 (客户表: 名称 shown, 编号 taken), built-in number and memo columns and a
    ''' picture column; extra settings as "owner;name;value".
    ''' </summary>
    Private Shared Function WriteProject(ParamArray extra As String()) As String
        ' Saved with its schema so column types, such as 数量 as Integer, survive loading.
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        For Each c In {"地区", "产品", "品名", "客户", "备注", "图片"}
            orders.Columns.Add(c, GetType(String))
        Next
        orders.Columns.Add("数量", GetType(Integer))
        ' Values follow the column order 地区, 产品, 品名, 客户, 备注, 图片, 数量: 备注 starts as 旧 and 数量 as 3,
        ' which the editor tests read and change.
        orders.Rows.Add("", "", "", "", "旧", "", 3)
        Dim regions = ds.Tables.Add("地区表")
        regions.Columns.Add("省", GetType(String))
        regions.Columns.Add("市", GetType(String))
        regions.Rows.Add("浙江", "杭州")
        ' One cell holding two cities; with TreeSeparateContent it yields the separate nodes 宁波
        ' and 温州 under 浙江.
        regions.Rows.Add("浙江", "宁波|温州")
        regions.Rows.Add("江苏", "南京")
        Dim products = ds.Tables.Add("产品表")
        For Each c In {"编号", "名称", "类别"}
            products.Columns.Add(c, GetType(String))
        Next
        ' Built by 类别|名称, these rows make the paths 食品\奶粉 and 饮料\果汁.
        products.Rows.Add("P1", "奶粉", "食品")
        products.Rows.Add("P2", "果汁", "饮料")
        Dim customers = ds.Tables.Add("客户表")
        customers.Columns.Add("编号", GetType(String))
        customers.Columns.Add("名称", GetType(String))
        ' C2 is added before C1 so the DataSort on 编号 shows: the picker lists 甲公司 (C1) before 乙公司.
        customers.Rows.Add("C2", "乙公司")
        customers.Rows.Add("C1", "甲公司")
        ' Each setting row keys a table.column owner to a setting name and its value.
        Dim t = ds.Tables.Add("DYNA_TableSettings")
        For Each c In {"Owner", "Name", "Value"}
            t.Columns.Add(c, GetType(String))
        Next
        ' Extra settings follow the built-in ones; each string must split into at least three
        ' parts on ";", so a value cannot contain a semicolon.
        For Each s In {"订单.地区;TreeDataTable;地区表", "订单.地区;TreeBuildCols;省|市", "订单.产品;TreeDataTable;产品表", "订单.产品;TreeBuildCols;类别|名称",
                       "订单.产品;TreeSourceCols;编号|名称", "订单.产品;TreeReceiveCols;产品|品名", "订单.客户;DataSource;客户表", "订单.客户;DisplayMember;名称",
                       "订单.客户;ValueMember;编号", "订单.客户;DataSort;编号", "订单.数量;UsetBuildInEditor;True", "订单.备注;UsetBuildInEditor;True",
                       "订单.图片;ExtendColumnType;Image"}.Concat(extra).Select(Function(x) x.Split(";"c))
            t.Rows.Add(s(0), s(1), s(2))
        Next
        ' Unique temp name; each test deletes the file in its Finally.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Starts editing the first row's cell of column col; act gets the editor's form of type T once it shows.
    ''' Returns whether it showed.
    ''' </summary>
    Private Shared Function Edit(Of T As Form)(ByVal form As MainForm, ByVal col As String, ByVal act As Action(Of T)) As Boolean
        ScreenWatchdog.Awaited = GetType(T).Name
        Dim shown = False
        ' Polls every 50 ms for a visible form of type T; the tick has to arrive while BeginEdit
        ' is still running the editor.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                       If f Is Nothing Then Return
                                       ' Stopped before act runs, so act is called once even if it
                                       ' pumps messages itself.
                                       timer.Stop()
                                       shown = True
                                       act(f)
                                   End Sub
            timer.Start()
            ' The cell must be current before BeginEdit, which edits the current cell.
            form.Grid.CurrentCell = form.Grid.Rows(0).Cells(col)
            form.Grid.BeginEdit(True)
        End Using
        ' False when no T became visible before BeginEdit returned, as for a picker that a
        ' read-only column never opens.
        Return shown
    End Function

    ''' <summary>
    ''' Double-clicks the node at this path of the tree view.
    ''' </summary>
    Private Shared Sub DoubleClickNode(ByVal tree As TreeView, ByVal path As String)
        ' The path is split on backslash and matched level by level from the roots; Single throws
        ' on a missing or repeated node text.
        Dim node = tree.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = path.Split("\"c)(0))
        For Each part In path.Split("\"c).Skip(1)
            node = node.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = part)
        Next
        ' Calls TreeView's protected OnNodeMouseDoubleClick through reflection to raise
        ' NodeMouseDoubleClick for a left double click (clicks = 2) without real mouse input.
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(tree, {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0)})
    End Sub

    Private Shared Function Cell(ByVal col As String) As Object
        ' Reads the stored table row rather than the grid, so the asserts see only committed
        ' values.
        Return GlobalProperties.Tables("订单").BaseTable.Rows(0)(col)
    End Function

    <Fact>
    Public Sub ATreeColumnDropsDownItsTreeAndThePickedNodeReachesTheReceivingColumns()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Assert.True(Edit(Of frmDropTree)(form, "地区", Sub(f) DoubleClickNode(f.TreeView1, "浙江\杭州")))
                ' EndEdit commits the value the picker put into the cell.
                form.Grid.EndEdit()
                ' With no separator setting, the node path is written joined with a backslash.
                Assert.Equal("浙江\杭州", Cell("地区"))
                Assert.True(Edit(Of frmDropTree)(form, "产品", Sub(f) DoubleClickNode(f.TreeView1, "饮料\果汁")))
                form.Grid.EndEdit()
                ' TreeSourceCols 编号|名称 pair with TreeReceiveCols 产品|品名: the picked product row's
                ' 编号 P2 goes to 产品 and its 名称 果汁 goes to 品名.
                Assert.Equal("P2", Cell("产品"))
                Assert.Equal("果汁", Cell("品名"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AJoinColumnListsItsSourceRowsAndTakesThePickedRowsValue()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim shown As String() = Nothing
                Assert.True(Edit(Of frmJoinColumnSelecter)(form, "客户", Sub(f)
                                                                            shown = f.tre.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
                                                                            DoubleClickNode(f.tre, "乙公司")
                                                                        End Sub))
                form.Grid.EndEdit()
                ' Sorted by 编号, C1's 甲公司 is listed first; the cell takes the 编号 of the picked row,
                ' so 乙公司 gives C2.
                Assert.Equal({"甲公司", "乙公司"}, shown)
                Assert.Equal("C2", Cell("客户"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARowTypedIntoTheNewRowIsKeptOnceItsPictureCellOpensItsAttachmentsAndARowNotTypedIsNot()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' The first pass types nothing into the new row and the second types 新单; the
                ' picture cell must open its viewer both times.
                For Each typed In {Nothing, "新单"}
                    If typed IsNot Nothing Then MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "品名", typed, Keys.None)
                    Dim shown = 0
                    Using timer As New Timer With {.Interval = 50}
                        AddHandler timer.Tick, Sub()
                                                   ' ToArray copies the list first, since closing a
                                                   ' form changes OpenForms during the loop.
                                                   For Each f In Application.OpenForms.OfType(Of frmPictureViewer).ToArray()
                                                       shown += 1
                                                       f.Close()
                                                   Next
                                               End Sub
                        timer.Start()
                        MainGridJobTests.ClickCell(form.Grid, form.Grid.NewRowIndex, "图片")
                        form.Grid.BeginEdit(True)
                    End Using
                    Assert.NotEqual(0, shown)
                    ' Moving to row 0 leaves the new row.
                    MainGridJobTests.ClickCell(form.Grid, 0, "品名")
                Next
                ' Only the original row (empty 品名) and the typed row exist, so the untyped pass
                ' added no row.
                Assert.Equal({"", "新单"}, GlobalProperties.Tables("订单").BaseTable.Rows.Cast(Of System.Data.DataRow).Select(Function(r) Convert.ToString(r("品名"))).ToArray())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub NumberMemoAndPictureColumnsEditInTheirOwnEditors()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Assert.True(Edit(Of C1.Win.C1Input.DropDownForm)(form, "数量", Sub(f)
                                                                                ' The numeric editor sits inside the drop-down form;
                                                                                ' "+" raises 3 to 4, and Enter, raised through the
                                                                                ' protected OnKeyDown, accepts the value.
                                                                                Dim editor = f.Controls.OfType(Of BuiltInNumericEditor).Single()
                                                                                editor.Controls.OfType(Of Button).Single(Function(b) b.Text = "+").PerformClick()
                                                                                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(editor, {New System.Windows.Forms.KeyEventArgs(Keys.Enter)})
                                                                            End Sub))
                form.Grid.EndEdit()
                Assert.Equal(4, Cell("数量"))
                Assert.True(Edit(Of frmEditMemo)(form, "备注", Sub(f)
                                                                 ' The memo editor opens with the cell's current
                                                                 ' text.
                                                                 Assert.Equal("旧", f.TextBox1.Text)
                                                                 f.TextBox1.Text = "第一行" & vbCrLf & "第二行"
                                                                 f.Button1.PerformClick()
                                                             End Sub))
                form.Grid.EndEdit()
                ' Line breaks are stored as CRLF.
                Assert.Equal("第一行" & vbCrLf & "第二行", Cell("备注"))
                Assert.True(Edit(Of frmPictureViewer)(form, "图片", Sub(f) f.Close()))
                ' Closing the viewer leaves the picture cell out of edit mode.
                Assert.False(form.Grid.IsCurrentCellInEditMode)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    <Fact>
    Public Sub ATreeKeepsToItsFilterAndSeparatorsAndACancelledOrReadOnlyPickerLeavesTheCell()
        ' TreeFilter keeps only 浙江's rows, TreeSeparateContent splits 宁波|温州, TreePathSeparator
        ' writes "/", and AllowEdit False makes 客户 read-only.
        Dim path = WriteProject("订单.地区;TreeFilter;省 = '浙江'", "订单.地区;TreeSeparateContent;True", "订单.地区;TreePathSeparator;/", "订单.客户;AllowEdit;False")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim nodes As String() = Nothing
                Assert.True(Edit(Of frmDropTree)(form, "地区", Sub(f)
                                                                 ' Top-level node texts followed by the first root's
                                                                 ' children; 江苏 is filtered out, so 浙江 is the only
                                                                 ' root.
                                                                 nodes = f.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).Concat(f.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text)).ToArray()
                                                                 DoubleClickNode(f.TreeView1, "浙江\宁波")
                                                             End Sub))
                form.Grid.EndEdit()
                Assert.Equal({"浙江", "杭州", "宁波", "温州"}, nodes)
                Assert.Equal("浙江/宁波", Cell("地区"))
                ' Escape on the tree cancels the picker, and the cell keeps 浙江/宁波.
                Assert.True(Edit(Of frmDropTree)(form, "地区", Sub(f) GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.TreeView1, {New System.Windows.Forms.KeyEventArgs(Keys.Escape)})))
                form.Grid.EndEdit()
                Assert.Equal("浙江/宁波", Cell("地区"))
                ' The read-only join column opens no picker, so Edit returns False and 客户 stays
                ' empty.
                Assert.False(Edit(Of frmJoinColumnSelecter)(form, "客户", Sub(f) f.Close()))
                Assert.Equal("", Cell("客户"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
