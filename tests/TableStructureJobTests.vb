Imports System.IO
Imports Evvivia

''' <summary>
''' Tables and columns, through the 表 tab of the main window and the screens' own buttons.
''' </summary>
<Collection("GlobalProperties")>
Public Class TableStructureJobTests

    ''' <summary>
    ''' Writes a two-table project, 产品 (名称 with its 替代品) and 订单 (产品, 数量), to a fresh temp file with
    ''' its schema and returns the path. 订单 holds PD01 twice and PD02 once, so a relation on 名称
    ''' shows 3 and 7 under PD01 and 5 under PD02, while one on 替代品 shows 5 under PD01 and 3 and 7
    ''' under PD02.
    ''' </summary>
    Private Shared Function WriteProject(Optional ByVal more As Action(Of System.Data.DataSet) = Nothing) As String
        Dim ds As New System.Data.DataSet("Project")
        Dim products = ds.Tables.Add("产品")
        products.Columns.Add("名称", GetType(String))
        products.Columns.Add("替代品", GetType(String))
        products.Rows.Add("PD01", "PD02")
        products.Rows.Add("PD02", "PD01")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        orders.Rows.Add("PD01", 7)
        ' more runs after both tables exist and before the write, so it can add columns to them or
        ' whole tables that then land in the file with the rest.
        If more IsNot Nothing Then more(ds)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Loads the project into the process-wide state, then builds and shows the main window on it;
    ''' the caller owns the returned form and disposes it, and the next Open re-initialises the
    ''' state over whatever this one left.
    ''' </summary>
    Private Shared Function Open(ByVal path As String) As MainForm
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    ' The forms that running OnDialog calls wait for: the message-box closer leaves them alone.
    Private Shared ReadOnly Awaited As New List(Of Func(Of Form, Boolean))

    ''' <summary>
    ''' Runs act on the first open form of type T (or that match picks) once it shows (a modal screen blocks the click
    ''' that opens it). Other forms (message boxes) are closed and their text collected into messages.
    ''' </summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T), Optional ByVal messages As List(Of String) = Nothing, Optional ByVal match As Func(Of Form, Boolean) = Nothing)
        ScreenWatchdog.Awaited = GetType(T).Name
        ' With T = Form every form would match, so callers waiting for a message box or a plain
        ' box pass their own test, by type name or by caption.
        If match Is Nothing Then match = Function(f) TypeOf f Is T
        ' A Windows Forms timer ticks on the UI thread, so it keeps firing inside the modal loop
        ' of the screen being waited for, polling the open forms every 100 ms.
        Dim timer As New Timer With {.Interval = 100}
        ' done stops a later tick from acting on the same screen again before the posted act has
        ' run and the screen has gone.
        Dim done = False
        Awaited.Add(match)
        AddHandler timer.Tick, Sub()
                                   ' ToList takes a copy because closing a form changes
                                   ' Application.OpenForms during the loop.
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If Not f.Visible Then Continue For
                                       If match(f) Then
                                           If done Then Continue For
                                           done = True
                                           Dim dialog = CType(f, T)
                                           ' BeginInvoke runs act after this tick returns, inside
                                           ' the screen's own message loop; act may click buttons
                                           ' that open further modal screens, and the timer is
                                           ' disposed and the matcher removed only once act comes
                                           ' back.
                                           dialog.BeginInvoke(New MethodInvoker(Sub()
                                                                                    act(dialog)
                                                                                    timer.Dispose()
                                                                                    Awaited.Remove(match)
                                                                                End Sub))
                                       ElseIf Not TypeOf f Is MainForm AndAlso Not Awaited.Any(Function(m) m(f)) Then
                                           If messages IsNot Nothing Then messages.Add(MainWindowTests.MessageText(f))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        ' Only started here: the caller must call OnDialog before the click that opens the screen,
        ' since a modal screen does not let the click return until it closes.
        timer.Start()
    End Sub

    Private Shared Sub Click(ByVal form As MainForm, ByVal caption As String)
        ' The ribbon button with that caption comes first; failing that, exactly one
        ' application-menu item with the same text is needed, and Single throws if there is none
        ' or more than one.
        Dim item = If(MainWindowTests.RibbonButton(form, caption), form.Ribbon.Ribbon.ApplicationMenu.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = caption))
        item.PerformClick()
    End Sub

    Private Shared Sub SelectColumn(ByVal form As MainForm, ByVal name As String)
        ' Row 0 of the named column becomes current, which is what the column commands read; the
        ' indexer throws unless the page shows at least one row, the new row included.
        form.Grid.CurrentCell = form.Grid(form.Grid.Columns(name).Index, 0)
    End Sub

    ''' <summary>
    ''' Sets 禁止重复 on a column of the page shown through 表属性's sheet and 确定.
    ''' </summary>
    Private Shared Sub SetNoRepeats(ByVal form As MainForm, ByVal name As String)
        ' The column is selected first so the sheet's column page, PropertyGrid2, shows it when
        ' the screen opens.
        SelectColumn(form, name)
        OnDialog(Of frmDataTableProperty)(Sub(f)
                                              EditSetting(f.PropertyGrid2, "Unique", True)
                                              f.btnOK.PerformClick()
                                          End Sub)
        ' The click blocks while the modal sheet is open; the OnDialog already registered sets
        ' Unique and presses 确定.
        Click(form, "表属性")
    End Sub

    <Fact>
    Public Sub ColumnsAreAddedPlainAndAsExpressionsChangedAndDeletedAndKeptBySave()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                ' Page 1 is 订单: pages follow the tables of the file, 产品 then 订单.
                form.tabControl1.SelectedIndex = 1
                OnDialog(Of frmAddDataColumn)(Sub(f)
                                                  f.txtName.Text = "单价"
                                                  f.txtCaption.Text = "价格"
                                                  ' Index 8 of the type list is the one the assertion
                                                  ' below expects to give Decimal.
                                                  f.cmbDataType.SelectedIndex = 8
                                                  f.btnOK.PerformClick()
                                              End Sub)
                Click(form, "增加列")
                Dim orders = GlobalProperties.DataTables("订单")
                ' The new column must reach all three places: the DataTable, the grid and the
                ' wrapper's DataCols.
                Assert.Equal(GetType(Decimal), orders.BaseTable.Columns("单价").DataType)
                Assert.True(form.Grid.Columns.Contains("单价"))
                Assert.NotNull(orders.DataCols("单价"))

                SelectColumn(form, "数量")
                OnDialog(Of frmModiDataColumn)(Sub(f)
                                                   f.txtName.Text = "件数"
                                                   ' Renaming 数量 to 件数 with index 7, which the
                                                   ' assertions show is Double, keeps the column at
                                                   ' ordinal 1 and turns the integer 5 into 5.0.
                                                   f.TypeList.SelectedIndex = 7
                                                   f.Button1.PerformClick()
                                               End Sub)
                Click(form, "修改列")
                Assert.Equal(GetType(Double), orders.BaseTable.Columns("件数").DataType)
                Assert.Equal(1, orders.BaseTable.Columns("件数").Ordinal)
                Assert.Equal(5.0, orders.BaseTable.Rows(1)("件数"))

                ' The expression editor is a modal screen opened from inside the column screen, so
                ' its OnDialog is registered within the outer act before ExpressionEditor is
                ' clicked.
                OnDialog(Of frmAddExpressionColumn)(Sub(f)
                                                        f.txtName.Text = "双倍"
                                                        f.cmbDataType.SelectedIndex = 7
                                                        OnDialog(Of frmExpressionEditor)(Sub(x)
                                                                                             x.txtExpression.Text = "[件数] * 2"
                                                                                             x.bnnAccept.PerformClick()
                                                                                             ' Closed only if accepting left it open, so the
                                                                                             ' outer act can go on to 确定.
                                                                                             If x.Visible Then x.Close()
                                                                                         End Sub)
                                                        f.ExpressionEditor.PerformClick()
                                                        f.btnOK.PerformClick()
                                                    End Sub)
                Click(form, "增加表达式列")
                ' Row 1 has 件数 5.0, so 双倍 = [件数] * 2 gives 10.0.
                Assert.Equal(10.0, orders.BaseTable.Rows(1)("双倍"))
                SelectColumn(form, "件数")
                ' 件数 is renamed to 数目 while 双倍 refers to it; after the save the expression reads
                ' [数目] * 2, so the rename reaches the expression.
                OnDialog(Of frmModiDataColumn)(Sub(f)
                                                   f.txtName.Text = "数目"
                                                   f.Button1.PerformClick()
                                               End Sub)
                Click(form, "修改列")

                SelectColumn(form, "单价")
                ' 删除列 opens no screen here; the column leaves the DataTable, the grid and DataCols
                ' together.
                Click(form, "删除列")
                Assert.False(orders.BaseTable.Columns.Contains("单价"))
                Assert.False(form.Grid.Columns.Contains("单价"))
                Assert.Null(orders.DataCols("单价"))
                Click(form, "保存")
            End Using
            ' Reopening reads the saved file: 单价 is gone, and 数目 and 双倍 follow 产品 in that order.
            Using form = Open(path)
                Dim cols = GlobalProperties.DataTables("订单").BaseTable.Columns
                Assert.Equal({"产品", "数目", "双倍"}, cols.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName).ToArray())
                Assert.Equal("[数目] * 2", cols("双倍").Expression)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Tab captions in page order, one page per table.
    ''' </summary>
    Private Shared Function PageTexts(ByVal form As MainForm) As String()
        Return form.tabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray()
    End Function

    ''' <summary>
    ''' The quantities the 订单 page shows, which tell the relation it follows.
    ''' </summary>
    Private Shared Function Quantities() As String()
        ' Reads 数量 from 订单's view. With 产品's current row on PD01 it gives 3 and 7 when 订单 follows
        ' a relation on 名称, and 5 when it follows one on 替代品 (PD01's 替代品 is PD02), so the result
        ' tells which relation is followed.
        Return GlobalProperties.Tables("订单").View.Cast(Of System.Data.DataRowView).Select(Function(r) r("数量").ToString()).ToArray()
    End Function

    <Fact>
    Public Sub TablesAreCreatedRenamedCopiedAndDeletedEachWithItsPageAndKeptBySave()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                OnDialog(Of frmRenameTable)(Sub(f)
                                                f.txtName.Text = "客户"
                                                f.btnAccept.PerformClick()
                                            End Sub)
                ' 新建表 asks for the name in the rename screen; the new table gets the last page and
                ' becomes current, so the 增加列 that follows adds 姓名 to it.
                Click(form, "新建表")
                Assert.Equal({"产品", "订单", "客户"}, PageTexts(form))
                Assert.Same(GlobalProperties.Tables("客户"), GlobalProperties.CurrentTable)
                OnDialog(Of frmAddDataColumn)(Sub(f)
                                                  f.txtName.Text = "姓名"
                                                  f.btnOK.PerformClick()
                                              End Sub)
                Click(form, "增加列")
                ' The caption is kept in the DataTable's ExtendedProperties under Caption, which
                ' is what the reopen reads.
                OnDialog(Of frmRenameTable)(Sub(f)
                                                f.txtName.Text = "顾客"
                                                f.txtCaption.Text = "顾客名单"
                                                f.btnAccept.PerformClick()
                                            End Sub)
                Click(form, "重命名表")
                Assert.Equal({"产品", "订单", "顾客"}, PageTexts(form))
                Assert.NotNull(GlobalProperties.DataTables("顾客"))
                Assert.Null(GlobalProperties.Tables("客户"))

                ' Copies are made from the current table, so 订单's page is selected before each
                ' copy; a copy becomes current itself, as the 空单 check shows.
                form.tabControl1.SelectedIndex = 1
                OnDialog(Of frmCopyTable)(Sub(f)
                                              f.txtName.Text = "大单"
                                              ' The filter 数量 > 4 keeps 5 and 7, giving 大单 two
                                              ' rows.
                                              f.txtExpression.Text = "数量 > 4"
                                              f.btnOK.PerformClick()
                                          End Sub)
                Click(form, "复制表")
                form.tabControl1.SelectedIndex = 1
                OnDialog(Of frmCopyTable)(Sub(f)
                                              f.txtName.Text = "空单"
                                              ' Structure only: 空单 gets 订单's two columns and no
                                              ' rows.
                                              f.rdoOnlyStructure.Checked = True
                                              f.btnOK.PerformClick()
                                          End Sub)
                Click(form, "复制表")
                Assert.Equal(2, GlobalProperties.DataTables("大单").BaseTable.Rows.Count)
                Assert.Equal(0, GlobalProperties.DataTables("空单").BaseTable.Rows.Count)
                Assert.Equal(2, GlobalProperties.DataTables("空单").BaseTable.Columns.Count)
                Assert.Same(GlobalProperties.Tables("空单"), GlobalProperties.CurrentTable)

                ' 删除表 opens no screen and removes the current table, 空单; another table becomes
                ' current rather than none.
                Click(form, "删除表")
                Assert.Equal({"产品", "订单", "顾客", "大单"}, PageTexts(form))
                Assert.Null(GlobalProperties.DataTables("空单"))
                Assert.NotNull(GlobalProperties.CurrentTable)
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Assert.Equal({"产品", "订单", "顾客", "大单"}, PageTexts(form))
                Assert.Equal("顾客名单", GlobalProperties.DataTables("顾客").BaseTable.ExtendedProperties("Caption"))
                Assert.Equal(2, GlobalProperties.DataTables("大单").BaseTable.Rows.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ATakenOrReservedTableNameIsRefusedAndTheDialogStays()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                ' One name already taken, one reserved and an empty one; each must be refused.
                For Each name In {"订单", "DYNA_Views", ""}
                    Dim stayed = False
                    OnDialog(Of frmRenameTable)(Sub(f)
                                                    f.txtName.Text = name
                                                    ' The refusal's message box shows during
                                                    ' PerformClick and is closed by this OnDialog's own
                                                    ' timer, which adds its text to messages; the screen
                                                    ' is still visible afterwards and is closed here.
                                                    f.btnAccept.PerformClick()
                                                    stayed = f.Visible
                                                    f.Close()
                                                End Sub, messages)
                    Click(form, "重命名表")
                    Assert.True(stayed)
                Next
                ' One message per refused name.
                Assert.Equal(3, messages.Count)
                ' The current table is 产品 (renaming it to 订单 was refused as taken), so this
                ' renames it to its own name; the screen closes, or the click would not return,
                ' and the pages stay as they were.
                OnDialog(Of frmRenameTable)(Sub(f)
                                                f.txtName.Text = "产品"
                                                f.btnAccept.PerformClick()
                                            End Sub)
                Click(form, "重命名表")
                Assert.Equal({"产品", "订单"}, PageTexts(form))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a relation through the list's 增加 button and the editor (parent 产品, child 订单).
    ''' </summary>
    ''' <summary>
    ''' Deletes the relation listed as item (a name, or a list index) through 表间关系's 删除.
    ''' </summary>
    Private Shared Sub DeleteRelation(ByVal form As MainForm, ByVal item As Object)
        OnDialog(Of frmDataRelationList)(Sub(l)
                                             ' An Integer picks the list row by index; anything
                                             ' else is selected as the listed name.
                                             If TypeOf item Is Integer Then l.lstRelations.SelectedIndex = CInt(item) Else l.lstRelations.SelectedItem = item
                                             l.btnDelete.PerformClick()
                                             ' The list is closed after the delete so the click on
                                             ' 表间关系 can return.
                                             l.btnClose.PerformClick()
                                         End Sub)
        Click(form, "表间关系")
    End Sub

    ''' <summary>
    ''' Edits the relation listed as name through 表间关系's 修改 and accepts the editor with no change.
    ''' </summary>
    Private Shared Sub EditRelation(ByVal form As MainForm, ByVal name As String)
        OnDialog(Of frmDataRelationList)(Sub(l)
                                             l.lstRelations.SelectedItem = name
                                             ' The editor is modal from 修改, so its OnDialog is set
                                             ' up inside the list's act before that click; it
                                             ' accepts with nothing changed, which the tests use
                                             ' to make that relation the last defined.
                                             OnDialog(Of frmDataRelationEditor)(Sub(f) f.btnAccept.PerformClick())
                                             l.btnEdit.PerformClick()
                                             l.btnClose.PerformClick()
                                         End Sub)
        Click(form, "表间关系")
    End Sub

    ''' <summary>
    ''' parentCol and childCol form the editor's one column pair, and path picks the relation-table
    ''' choice by the enum's integer value. reverse puts 订单 over 产品 and leaves cascade off whatever
    ''' cascade says. messages goes to both screens, so a refusal's box is recorded, and an editor a
    ''' refusal leaves open is closed so the list can close.
    ''' </summary>
    Private Shared Sub AddRelation(ByVal form As MainForm, ByVal parentCol As String, ByVal childCol As String, ByVal messages As List(Of String), Optional ByVal path As RelationPathEnum = RelationPathEnum.ParentToChild, Optional ByVal reverse As Boolean = False, Optional ByVal parent As String = "产品", Optional ByVal child As String = "订单", Optional ByVal cascade As Boolean = True)
        OnDialog(Of frmDataRelationList)(Sub(l)
                                             OnDialog(Of frmDataRelationEditor)(Sub(f)
                                                                                    f.cmbParentTable.SelectedItem = If(reverse, "订单", parent)
                                                                                    f.cmbChildTable.SelectedItem = If(reverse, "产品", child)
                                                                                    f.grdCols.Rows.Add(parentCol, childCol)
                                                                                    f.CascateDelete.Checked = Not reverse AndAlso cascade
                                                                                    f.cmRelationTable.SelectedIndex = CInt(path)
                                                                                    f.btnAccept.PerformClick()
                                                                                    If f.Visible Then f.Close()
                                                                                End Sub, messages)
                                             l.btnAdd.PerformClick()
                                             l.btnClose.PerformClick()
                                         End Sub, messages)
        Click(form, "表间关系")
    End Sub

    <Fact>
    Public Sub ARelationMakesTheChildPageShowTheCurrentParentRowsChildrenAndIsKeptBySave()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                ' 名称 → 订单.产品, named 产品_订单 after its two tables.
                AddRelation(form, "名称", "产品", Nothing)
                Dim orders = GlobalProperties.Tables("订单")
                Assert.True(orders.IsChildOf(GlobalProperties.Tables("产品")))
                Assert.IsType(Of fxDataRelation)(GlobalProperties.Relations("产品_订单"))
                ' On the 产品 page, still page 0, row 1 is PD02; 订单's page then shows only PD02's
                ' one order.
                form.Grid.CurrentCell = form.Grid(0, 1)
                form.tabControl1.SelectedIndex = 1
                Assert.Equal(1, form.Grid.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                Assert.Equal("PD02", form.Grid(0, 0).Value)

                OnDialog(Of frmDataRelationList)(Sub(l)
                                                     l.lstRelations.SelectedIndex = 0
                                                     ' The rename box is a plain Form, so it is matched
                                                     ' by its caption 重命名关系 and filled through its single
                                                     ' TextBox and its accept button.
                                                     OnDialog(Of Form)(Sub(box)
                                                                           box.Controls.OfType(Of TextBox).Single().Text = "产品订单"
                                                                           box.AcceptButton.PerformClick()
                                                                       End Sub, Nothing, Function(f) f.Text = "重命名关系")
                                                     l.btnRename.PerformClick()
                                                     l.btnClose.PerformClick()
                                                 End Sub)
                Click(form, "表间关系")
                Assert.True(GlobalProperties.Relations.Contains("产品订单"))
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Dim rel = Assert.IsType(Of fxDataRelation)(GlobalProperties.Relations("产品订单"))
                Assert.True(GlobalProperties.Tables("订单").IsChildOf(GlobalProperties.Tables("产品")))
                ' Cascade was on, so deleting PD01 deletes its two orders, 3 and 7, and one row is
                ' left; Select() leaves out deleted rows.
                GlobalProperties.DataTables("产品").BaseTable.Rows(0).Delete()
                Assert.Equal(1, GlobalProperties.DataTables("订单").BaseTable.Select().Length)
                ' A row begun in the child page's new row with nothing typed is not kept
                form.tabControl1.SelectedIndex = 1
                MainGridJobTests.ClickCell(form.Grid, form.Grid.NewRowIndex, "数量")
                MainGridJobTests.ClickCell(form.Grid, form.Grid.NewRowIndex, "数量")

                ' Deleted by list index 0, the only relation.
                DeleteRelation(form, 0)
                Assert.Equal(0, GlobalProperties.Relations.Count)
                Assert.False(GlobalProperties.Tables("订单").IsChildOf(GlobalProperties.Tables("产品")))
                ' With no relation the view shows the whole table: the one row left after the
                ' cascade.
                Assert.Equal(1, GlobalProperties.Tables("订单").View.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub RenamingOrDeletingTheRelationTheChildPageDoesNotFollowLeavesItFollowingTheOther()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                AddRelation(form, "名称", "产品", Nothing)
                ' A second relation between the same tables is named 产品_订单2; it uses 替代品 and the
                ' child-to-parent path.
                AddRelation(form, "替代品", "产品", Nothing, RelationPathEnum.ChildToParent)
                OnDialog(Of frmDataRelationList)(Sub(l)
                                                     l.lstRelations.SelectedItem = "产品_订单2"
                                                     OnDialog(Of Form)(Sub(box)
                                                                           box.Controls.OfType(Of TextBox).Single().Text = "替代"
                                                                           box.AcceptButton.PerformClick()
                                                                       End Sub, Nothing, Function(f) f.Text = "重命名关系")
                                                     l.btnRename.PerformClick()
                                                     l.btnClose.PerformClick()
                                                 End Sub)
                Click(form, "表间关系")
                ' 3 and 7 are PD01's orders on 名称, so 订单 still follows 产品_订单 after the other is
                ' renamed, after it is deleted, and after a save and reopen.
                Assert.Equal({"3", "7"}, Quantities())
                DeleteRelation(form, "替代")
                Assert.Equal({"3", "7"}, Quantities())
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Assert.Equal({"3", "7"}, Quantities())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARelationRefusedForItsValuesIsNeitherListedNorSaved()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                Dim listed As String() = Nothing
                AddRelation(form, "名称", "产品", Nothing)
                ' PD03 with 替代品 PD01 puts PD01 twice into 替代品, the parent column of the next
                ' relation, so its values refuse it.
                GlobalProperties.DataTables("产品").BaseTable.Rows.Add("PD03", "PD01")
                AddRelation(form, "替代品", "产品", messages)
                OnDialog(Of frmDataRelationList)(Sub(l)
                                                     listed = l.lstRelations.Items.Cast(Of String).ToArray()
                                                     l.btnClose.PerformClick()
                                                 End Sub)
                Click(form, "表间关系")
                ' One message, the list keeps only the first relation, 订单 still follows it, and
                ' the reopen shows nothing of the refused one was saved.
                Assert.Equal(1, messages.Count)
                Assert.Equal({"产品_订单"}, listed)
                Assert.Equal("产品_订单", GlobalProperties.Tables("订单").View.DataMember)
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Assert.Equal(1, GlobalProperties.Relations.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARelationThatWouldMakeATableFollowItselfIsRefusedAndTheFirstKeepsWorking()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                AddRelation(form, "名称", "产品", Nothing)
                ' Constraints of both tables summed, before and after the refusal, to show none of
                ' the refused relation's constraints stay.
                Dim constraints = Function() GlobalProperties.DataTables("产品").BaseTable.Constraints.Count + GlobalProperties.DataTables("订单").BaseTable.Constraints.Count
                Dim before = constraints()
                ' reverse makes 订单.产品 the parent of 产品.名称; as 订单 already follows 产品, 产品 would then
                ' follow itself through 订单.
                AddRelation(form, "产品", "名称", messages, reverse:=True)
                Assert.Equal(1, messages.Count)
                Assert.Equal({"产品_订单"}, GlobalProperties.Relations.Cast(Of System.Data.DataRelation).Select(Function(r) r.RelationName))
                ' ProjectFunction.RelationsTable has one row, for the first relation, and the
                ' constraint count is what it was.
                Assert.Equal({1, before}, {ProjectFunction.RelationsTable().Rows.Count, constraints()})
                ' 产品 gained no parent table.
                Assert.Null(GlobalProperties.Tables("产品")._parentTable)
                ' Row 1 of 产品 is PD02, whose one order has 数量 5, so the first relation still
                ' filters 订单.
                form.Grid.CurrentCell = form.Grid(0, 1)
                Assert.Equal({"5"}, Quantities())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ChangingOrDeletingARelationLeavesNoTableFollowingItselfAndOpensAsItWasLeft()
        Dim path = WriteProject(Sub(ds)
                                    ds.Tables.Add("目录").Columns.Add("编号", GetType(String))
                                    ds.Tables("目录").Rows.Add("PD01")
                                    ds.Tables("目录").Rows.Add("PD02")
                                End Sub)
        ' DataMember of each table's view in table order 产品, 订单, 目录; an empty string means the
        ' page follows no relation.
        Dim followed = Function() GlobalProperties.Tables.Select(Function(t) t.View.DataMember).ToArray()
        Try
            Using form = Open(path)
                AddRelation(form, "名称", "产品", Nothing)
                ' 目录.编号 → 订单.产品: 订单 now follows this later relation, 目录_订单.
                AddRelation(form, "编号", "产品", Nothing, parent:="目录")
                ' Reverse, 订单.产品 → 产品.名称: since 订单 follows 目录 here rather than 产品, 产品 can follow
                ' 订单_产品 without following itself.
                AddRelation(form, "产品", "名称", Nothing, reverse:=True)
                Assert.Equal({"订单_产品", "目录_订单", ""}, followed())
                ' 修改 with no change makes the relation the last defined and leaves every page as it was: 订单_产品, judged first, makes no
                ' table follow itself once 订单 follows 目录
                EditRelation(form, "目录_订单")
                Assert.Equal({"订单_产品", "目录_订单", ""}, followed())
                ' With 订单 following 产品, 订单_产品 would make 产品 follow itself: it is kept but not followed
                DeleteRelation(form, "目录_订单")
                ' 订单 goes back to 产品_订单, so 订单_产品 is kept but unfollowed and 产品 follows nothing.
                Assert.Equal({"", "产品_订单", ""}, followed())
                form.Grid.CurrentCell = form.Grid(0, 1)
                ' PD02's order 5 shows 产品_订单 is the relation filtering 订单.
                Assert.Equal({"5"}, Quantities())
                Click(form, "保存")
            End Using
            Using form = Open(path)
                ' Both remaining relations are saved, and 产品 still follows none.
                Assert.Equal(2, GlobalProperties.Relations.Count)
                Assert.Equal({"", "产品_订单", ""}, followed())
                form.Grid.CurrentCell = form.Grid(0, 1)
                Assert.Equal({"5"}, Quantities())
            End Using
            ' Opened a second time, after an open that made no save, the file still holds both
            ' relations.
            Using form = Open(path)
                Assert.Equal(2, GlobalProperties.Relations.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARefusedEditLeavesTheChildPageAsItWasAndDeletingTheFollowedRelationFollowsTheLastOtherAsOpeningDoes()
        ' 备注 is an extra String column of 订单 left empty, so a relation on it matches no order.
        Dim path = WriteProject(Sub(ds) ds.Tables("订单").Columns.Add("备注", GetType(String)))
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                AddRelation(form, "名称", "产品", Nothing)
                AddRelation(form, "替代品", "产品", Nothing)
                ' The third relation, 产品_订单3 on 名称 → 备注, is the last defined and the one 订单
                ' follows; the empty 备注 gives an empty page.
                AddRelation(form, "名称", "备注", Nothing)
                Assert.Empty(Quantities())
                OnDialog(Of frmDataRelationList)(Sub(l)
                                                     l.lstRelations.SelectedItem = "产品_订单"
                                                     OnDialog(Of frmDataRelationEditor)(Sub(f)
                                                                                            ' Cell (1, 0) is the child column of the first pair;
                                                                                            ' Nope is no column of 订单, so accepting is refused
                                                                                            ' with a message and the editor is closed here.
                                                                                            f.grdCols(1, 0).Value = "Nope"
                                                                                            f.btnAccept.PerformClick()
                                                                                            f.Close()
                                                                                        End Sub, messages)
                                                     l.btnEdit.PerformClick()
                                                     l.btnClose.PerformClick()
                                                 End Sub, messages)
                Click(form, "表间关系")
                Assert.Equal(1, messages.Count)
                ' The refused edit leaves 订单 on 产品_订单3.
                Assert.Empty(Quantities())
                ' Deleting the followed relation makes 订单 follow the last other, 产品_订单2 on 替代品:
                ' PD01's 替代品 is PD02, whose order has 数量 5. The reopen shows that opening picks
                ' the same one.
                DeleteRelation(form, "产品_订单3")
                Assert.Equal({"5"}, Quantities())
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Assert.Equal({"5"}, Quantities())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DeletingARelationRemovesItsConstraintsAlsoFromTheFileAndKeepsNoRepeatsSetOnItsParentColumn()
        Dim path = WriteProject()
        Dim products = Function() GlobalProperties.DataTables("产品").BaseTable
        Dim orders = Function() GlobalProperties.DataTables("订单").BaseTable
        Try
            Using form = Open(path)
                ' 禁止重复 on 替代品 (PD02, PD01, no repeats) is set before the relations, which then add
                ' and lose their own constraints on the same tables.
                SetNoRepeats(form, "替代品")
                AddRelation(form, "名称", "产品", Nothing)
                AddRelation(form, "替代品", "产品", Nothing)
                DeleteRelation(form, "产品_订单")
                DeleteRelation(form, "产品_订单2")
                Click(form, "保存")
            End Using
            ' Two opens of the saved file; the first makes no save, so each starts from what was
            ' written.
            For Each restarted In {False, True}
                Using form = Open(path)
                    ' PD09 has no parent row, so a foreign-key constraint left by a deleted
                    ' relation would throw here.
                    orders().Rows.Add("PD09", 1)
                    ' A second PD01 in 名称 passes, so no unique constraint from a relation stays on
                    ' it; PD03 is new in 替代品.
                    products().Rows.Add("PD01", "PD03")
                    ' A second PD03 in 替代品 throws: the 禁止重复 set on it outlived both relation
                    ' deletes.
                    Assert.Throws(Of System.Data.ConstraintException)(Sub() products().Rows.Add("PD04", "PD03"))
                End Using
            Next
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub RelationsAddedEditedAndDeletedWhileTheChildsGridStandsInItsNewRowLeaveItOnTheFollowedRelationsRows()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                AddRelation(form, "名称", "产品", Nothing)
                form.tabControl1.SelectedIndex = 1
                ' Types a new order PD02 / 9 through the new row while 订单 follows 产品_订单; the
                ' second call types into whatever row is current after the first, the row just
                ' begun.
                MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "产品", "PD02", Keys.Tab)
                MainGridJobTests.TypeInto(form.Grid, form.Grid.CurrentCell.RowIndex, "数量", "9", Keys.Enter)
                ' 订单 now follows 产品_订单2: PD01's 替代品 is PD02, so the view shows 5 and the new 9.
                AddRelation(form, "替代品", "产品", Nothing)
                Assert.Equal({"5", "9"}, Quantities())
                ' The grid is put on its new row before each relation change, the case this test
                ' covers.
                form.Grid.CurrentCell = form.Grid(0, form.Grid.NewRowIndex)
                EditRelation(form, "产品_订单")
                ' Editing without a change still leaves one entry per relation: two rows.
                Assert.Equal(2, ProjectFunction.RelationsTable().Rows.Count)
                form.Grid.CurrentCell = form.Grid(0, form.Grid.NewRowIndex)
                DeleteRelation(form, "产品_订单2")
                ' With 产品_订单2 deleted, 订单 follows 产品_订单 again and shows PD01's 3 and 7.
                Assert.Equal({"3", "7"}, Quantities())
                MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "数量", "4", Keys.Enter)
                Dim rows = GlobalProperties.DataTables("订单").BaseTable.Rows
                ' The 数量 typed into the new row makes a fifth row (three from the file, then 9 and
                ' 4), with 4 at index 4.
                Assert.Equal({5, 4}, {rows.Count, CInt(rows(4)("数量"))})
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARelationAddedWhileALowerChildRowIsCurrentShowsTheParentRowsChildren()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                ' Column 1 of row 2 is PD01's 7, the last order, while no relation exists yet.
                form.Grid.CurrentCell = form.Grid(1, 2)
                AddRelation(form, "名称", "产品", Nothing)
                Assert.True(GlobalProperties.Tables("订单").IsChildOf(GlobalProperties.Tables("产品")))
                ' After the relation the page shows PD01's two orders, PD01 being 产品's current
                ' row; each string joins the listed columns of one row.
                Assert.Equal({"PD01 3", "PD01 7"}, ExtendTableJobTests.Shown(form.Grid, "产品", "数量"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Three tables in a chain: 目录 to 产品 to 订单.
    ''' </summary>
    Private Shared Function WriteChain(ByVal ParamArray catalog() As String) As String
        ' Only 目录 is added here; the tests add the relations of the chain. With no codes 目录 is
        ' empty.
        Return WriteProject(Sub(ds)
                                ds.Tables.Add("目录").Columns.Add("编号", GetType(String))
                                For Each code In catalog
                                    ds.Tables("目录").Rows.Add(code)
                                Next
                            End Sub)
    End Function

    <Fact>
    Public Sub ARelationWhoseParentTableIsEmptyIsFollowedAndItsProjectOpensWithEmptyPages()
        Dim path = WriteChain()
        Dim messages As New List(Of String)
        Try
            Using form = Open(path)
                AddRelation(form, "名称", "产品", messages)
                ' 目录.编号 → 产品.名称 with cascade off; no message comes although 目录 has no rows.
                AddRelation(form, "编号", "名称", messages, parent:="目录", child:="产品", cascade:=False)
                Assert.Empty(messages)
                ' Each page follows the relation above it: 产品 follows 目录_产品 and 订单 follows 产品_订单.
                Assert.Equal({"目录_产品", "产品_订单", ""}, GlobalProperties.Tables.Select(Function(t) t.View.DataMember).ToArray())
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Assert.Equal(2, GlobalProperties.Relations.Count)
                ' With no 目录 row to follow, 产品 shows none, and so 订单 shows none either.
                For Each page In {0, 1}
                    form.tabControl1.SelectedIndex = page
                    Assert.Empty(ExtendTableJobTests.Shown(form.Grid, "名称"))
                Next
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub APageWhoseParentPageShowsNoRowShowsAndExportsNoneAndARowTypedThereIsFollowed()
        ' 目录 holds PD01, which 产品 has, and PD09, which it lacks.
        Dim path = WriteChain("PD01", "PD09")
        Try
            Using form = Open(path)
                AddRelation(form, "名称", "产品", Nothing)
                AddRelation(form, "编号", "名称", Nothing, parent:="目录", child:="产品", cascade:=False)
                form.tabControl1.SelectedIndex = 2
                ' Row 1 of page 2 (目录) is PD09, which no 产品 row matches.
                form.Grid.CurrentCell = form.Grid(0, 1)
                form.tabControl1.SelectedIndex = 0
                Assert.Empty(ExtendTableJobTests.Shown(form.Grid, "名称"))
                form.tabControl1.SelectedIndex = 1
                Assert.Empty(ExtendTableJobTests.Shown(form.Grid, "产品"))
                ' The empty 订单 page keeps both its columns.
                Assert.Equal({"产品", "数量"}, form.Grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.DataPropertyName).ToArray())
                ' Its exports write its columns and no rows
                Dim dir = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
                ' Drive gets the menu caption, the file to write and the act that presses export
                ' on the screen.
                ImportExportJobTests.Drive(form, "导出到文本文件", IO.Path.Combine(dir, "订单.txt"), Sub(f) CType(f, frmExportToText).Button3.PerformClick())
                ' The text export holds only the tab-separated header line.
                Assert.Equal({"产品" & vbTab & "数量"}, File.ReadAllLines(IO.Path.Combine(dir, "订单.txt")))
                ImportExportJobTests.Drive(form, "快速导出", IO.Path.Combine(dir, "订单.xml"), Sub(f) CType(f, frmQuickExport).btnExport.PerformClick())
                Dim exported As New System.Data.DataSet
                exported.ReadXml(IO.Path.Combine(dir, "订单.xml"), System.Data.XmlReadMode.ReadSchema)
                Assert.Equal({"产品", "数量"}, exported.Tables("订单").Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName).ToArray())
                Assert.Empty(exported.Tables("订单").Rows)
                ' Back to a parent row with children: the pages below follow it again
                form.tabControl1.SelectedIndex = 2
                ' Row 0 is PD01: 订单 then shows its orders 3 and 7.
                form.Grid.CurrentCell = form.Grid(0, 0)
                form.tabControl1.SelectedIndex = 1
                Assert.Equal({"PD01 3", "PD01 7"}, ExtendTableJobTests.Shown(form.Grid, "产品", "数量"))
                form.tabControl1.SelectedIndex = 2
                form.Grid.CurrentCell = form.Grid(0, 1)
                form.tabControl1.SelectedIndex = 0
                ' Typing only 替代品 in 产品's new row under PD09 makes a row whose 名称 is PD09, the
                ' current 目录 row's 编号.
                MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "替代品", "PD01", Keys.Enter)
                Assert.Equal({"PD09 PD01"}, ExtendTableJobTests.Shown(form.Grid, "名称", "替代品"))
                form.tabControl1.SelectedIndex = 1
                ' The new 产品 row is now followed: a 数量 typed in 订单 gets 产品 PD09.
                MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "数量", "9", Keys.Enter)
                Assert.Equal({"PD09 9"}, ExtendTableJobTests.Shown(form.Grid, "产品", "数量"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub RelationColumnsMustExistPairUpAndMatchInType()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                ' String 名称 against Integer 数量: the types differ.
                AddRelation(form, "名称", "数量", messages)
                ' 单价 is no column of 订单.
                AddRelation(form, "名称", "单价", messages)
                ' An empty parent column leaves the pair incomplete.
                AddRelation(form, "", "产品", messages)
                Assert.Equal(3, messages.Count)
                Assert.Equal(0, GlobalProperties.Relations.Count)
                ' None of the three refusals reaches the relations or the relations table.
                Assert.Equal(0, ProjectFunction.RelationsTable().Rows.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Changes a setting as the property grid's editor does: the value is written, then the grid reports the change.
    ''' </summary>
    Friend Shared Sub EditSetting(ByVal grid As PropertyGrid, ByVal name As String, ByVal value As Object)
        ' The descriptor comes from TypeDescriptor on the sheet's selected object; a name that
        ' object lacks gives Nothing and the next line throws.
        Dim d = ComponentModel.TypeDescriptor.GetProperties(grid.SelectedObject)(name)
        Dim old = d.GetValue(grid.SelectedObject)
        d.SetValue(grid.SelectedObject, value)
        ' OnPropertyValueChanged is protected, so reflection raises PropertyValueChanged as a user
        ' edit would, with the old value for handlers that compare or restore it.
        Dim raise = GetType(PropertyGrid).GetMethod("OnPropertyValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        raise.Invoke(grid, {New PropertyValueChangedEventArgs(grid.SelectedGridItem, old)})
    End Sub

    ''' <summary>
    ''' Selects a row of the property grid as a click does: the row is selected, then the grid reports it.
    ''' </summary>
    Private Shared Sub SelectSetting(ByVal grid As PropertyGrid, ByVal item As GridItem)
        Dim old = grid.SelectedGridItem
        grid.SelectedGridItem = item
        ' OnSelectedGridItemChanged is protected too; raising it lets the screen react to the
        ' newly selected row, which typing event code into txtCode afterwards relies on.
        Dim raise = GetType(PropertyGrid).GetMethod("OnSelectedGridItemChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        raise.Invoke(grid, {New SelectedGridItemChangedEventArgs(old, item)})
    End Sub

    <Fact>
    Public Sub ATableSettingChangesTheGridAtOnceAndIsKeptWhileCancelUndoesIt()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                SelectColumn(form, "数量")
                Dim whileOpen As Boolean() = Nothing
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      ' PropertyGrid1 holds the table's settings and
                                                      ' PropertyGrid2 the current column's, here 数量; each
                                                      ' edit is expected to reach the grid at once.
                                                      EditSetting(f.PropertyGrid1, "AllowAddNew", False)
                                                      EditSetting(f.PropertyGrid2, "AllowEdit", False)
                                                      EditSetting(f.PropertyGrid2, "TextAlign", TextAlignEnum.Right)
                                                      ' Climbs from the selected row to the root, then
                                                      ' looks one level below each category for the
                                                      ' AfterEdit setting.
                                                      Dim root = f.PropertyGrid1.SelectedGridItem
                                                      Do While root.Parent IsNot Nothing
                                                          root = root.Parent
                                                      Loop
                                                      Dim item = root.GridItems.Cast(Of GridItem).SelectMany(Function(c) c.GridItems.Cast(Of GridItem)).Single(Function(i) i.PropertyDescriptor IsNot Nothing AndAlso i.PropertyDescriptor.Name = "AfterEdit")
                                                      SelectSetting(f.PropertyGrid1, item)
                                                      ' With AfterEdit selected, the code typed into
                                                      ' txtCode is stored as that event's code.
                                                      f.txtCode.Text = "e.Row(""数量"") = 1"
                                                      ' Read while the sheet is still open: adding rows is
                                                      ' already off and 数量 already read-only.
                                                      whileOpen = {form.Grid.AllowUserToAddRows, form.Grid.Columns("数量").ReadOnly}
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                Assert.Equal({False, True}, whileOpen)
                SelectColumn(form, "产品")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      EditSetting(f.PropertyGrid1, "AllowEdit", False)
                                                      EditSetting(f.PropertyGrid2, "TextAlign", TextAlignEnum.Center)
                                                      whileOpen = {form.Grid.ReadOnly}
                                                      ' Cancel undoes the table-wide AllowEdit and the 产品
                                                      ' alignment, while the first sheet's settings,
                                                      ' accepted with 确定, stay.
                                                      f.btnCancel.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                Assert.Equal({True}, whileOpen)
                Assert.False(form.Grid.ReadOnly)
                Assert.Equal(DataGridViewContentAlignment.NotSet, form.Grid.Columns("产品").DefaultCellStyle.Alignment)
                Click(form, "保存")
            End Using
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 0
                ' Settings are per table: 产品's page still allows new rows.
                Assert.True(form.Grid.AllowUserToAddRows)
                form.tabControl1.SelectedIndex = 1
                Assert.False(form.Grid.AllowUserToAddRows)
                Assert.False(form.Grid.ReadOnly)
                Assert.True(form.Grid.Columns("数量").ReadOnly)
                Assert.False(form.Grid.Columns("产品").ReadOnly)
                ' TextAlignEnum.Right shows as MiddleRight.
                Assert.Equal(DataGridViewContentAlignment.MiddleRight, form.Grid.Columns("数量").DefaultCellStyle.Alignment)
                Assert.Equal("e.Row(""数量"") = 1", GlobalProperties.DataTables("订单").Settings.AfterEdit.ToString())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DockSettingsAreAppliedToTheTableAndFollowItThroughARenameAndASave()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                OnDialog(Of frmDockSeting)(Sub(f)
                                               ' Index 2 of the dock area list is the one the
                                               ' assertion expects to be DockAreaEnum.Left.
                                               f.cmbDockArea.SelectedIndex = 2
                                               f.chkAutoHide.Checked = True
                                               f.chkShowCaption.Checked = True
                                               f.Button1.PerformClick()
                                           End Sub)
                Click(form, "停靠设置")
                Dim orders = GlobalProperties.Tables("订单")
                Assert.Equal(DockAreaEnum.Left, orders.DockArea)
                Assert.True(orders.AutoHide)
                ' The table is renamed after the dock settings are made, and they are found under
                ' the new name after the reopen.
                OnDialog(Of frmRenameTable)(Sub(f)
                                                f.txtName.Text = "订单表"
                                                f.btnAccept.PerformClick()
                                            End Sub)
                Click(form, "重命名表")
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Dim orders = GlobalProperties.Tables("订单表")
                Assert.Equal(DockAreaEnum.Left, orders.DockArea)
                ' AllowClose was never set here and reads False.
                Assert.Equal({True, True, False}, {orders.AutoHide, orders.ShowCaption, orders.AllowClose})
                form.tabControl1.SelectedIndex = 1
                Dim shown As Object() = Nothing
                ' Opening the screen again shows the saved choice; Button2 closes it after the
                ' values are read.
                OnDialog(Of frmDockSeting)(Sub(f)
                                               shown = {f.cmbDockArea.SelectedIndex, f.chkAutoHide.Checked}
                                               f.Button2.PerformClick()
                                           End Sub)
                Click(form, "停靠设置")
                Assert.Equal(New Object() {2, True}, shown)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ASavedViewAppliedAfterTheLayoutChangedBringsItBackAndSurvivesASave()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim orders = GlobalProperties.Tables("订单")
                ' Sort 数量 DESC with filter 数量 > 3 leaves 7 then 5.
                orders.View.Sort = "数量 DESC"
                orders.View.Filter = "数量 > 3"
                form.Grid.Columns("产品").Width = 150
                form.Grid.Columns("数量").Visible = False
                OnDialog(Of frmSaveTableView)(Sub(f)
                                                  f.ComboBox1.Text = "大单"
                                                  ' 大单 is saved without column widths; 宽列 leaves that
                                                  ' box as it comes.
                                                  f.chkColWidth.Checked = False
                                                  f.btnOK.PerformClick()
                                              End Sub)
                Click(form, "保存视图")
                OnDialog(Of frmSaveTableView)(Sub(f)
                                                  f.ComboBox1.Text = "宽列"
                                                  f.btnOK.PerformClick()
                                              End Sub)
                Click(form, "保存视图")
                Click(form, "保存")
            End Using
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim orders = GlobalProperties.Tables("订单")
                Dim names As String() = Nothing
                OnDialog(Of frmTableViewList)(Sub(f)
                                                  names = f.ListBox1.Items.Cast(Of System.Data.DataRowView).Select(Function(v) CStr(v("Name"))).ToArray()
                                                  f.ListBox1.SelectedIndex = 0
                                                  f.btnOk.PerformClick()
                                              End Sub)
                Click(form, "视图列表")
                ' The views list in the order they were saved.
                Assert.Equal({"大单", "宽列"}, names)
                Assert.Equal({"7", "5"}, orders.View.Cast(Of System.Data.DataRowView).Select(Function(r) r("数量").ToString()).ToArray())
                Assert.False(form.Grid.Columns("数量").Visible)
                ' 大单 brings back the sort, the filter and the hidden 数量, but not the 150 width it
                ' did not store.
                Assert.NotEqual(150, form.Grid.Columns("产品").Width)
                OnDialog(Of frmTableViewList)(Sub(f)
                                                  f.ListBox1.SelectedIndex = 1
                                                  f.btnOk.PerformClick()
                                              End Sub)
                Click(form, "视图列表")
                ' 宽列 restores the 150 width, which stays after leaving the page and coming back.
                Assert.Equal(150, form.Grid.Columns("产品").Width)
                form.tabControl1.SelectedIndex = 0
                form.tabControl1.SelectedIndex = 1
                Assert.Equal(150, form.Grid.Columns("产品").Width)
                OnDialog(Of frmTableViewList)(Sub(f)
                                                  f.ListBox1.SelectedIndex = 0
                                                  ' Delete takes effect before Cancel: only 宽列 is left
                                                  ' in the views table.
                                                  f.btnDelete.PerformClick()
                                                  f.btnCancel.PerformClick()
                                              End Sub)
                Click(form, "视图列表")
                Assert.Equal({"宽列"}, Table.ViewsTable().Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("Name"))).ToArray())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub InitializeEmptiesTheCheckedTablesAndListsOnlyThoseThatAllowIt()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                ' With AllowInitialize off, 产品 is left out of the list, so item 0 is 订单.
                GlobalProperties.DataTables("产品").Settings.AllowInitialize = False
                Dim listed As String() = Nothing
                OnDialog(Of frmInitialize)(Sub(f)
                                               listed = f.lstTables.Items.Cast(Of String).ToArray()
                                               f.lstTables.SetItemChecked(0, True)
                                               f.btnOk.PerformClick()
                                           End Sub)
                Click(form, "初始化")
                Assert.Equal({"订单"}, listed)
                Click(form, "保存")
            End Using
            Using form = Open(path)
                ' Initialising emptied 订单 in the saved file; 产品 keeps its two rows.
                Assert.Equal(0, GlobalProperties.DataTables("订单").BaseTable.Rows.Count)
                Assert.Equal(2, GlobalProperties.DataTables("产品").BaseTable.Rows.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ChosenFieldsBuildAFilterTreeAndAPagedLoadTreeBesideTheGridThatFilterIt()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim orders = GlobalProperties.Tables("订单")
                OnDialog(Of frmSelectField)(Sub(f)
                                                ' One field, 产品: the tree lists each distinct value
                                                ' once, so PD01, twice in 订单, and PD02.
                                                f.ListBox1.SelectedItem = "产品"
                                                f.btnAdd.PerformClick()
                                                f.btnOK.PerformClick()
                                            End Sub)
                Click(form, "筛选树")
                Assert.Equal("产品", orders.FilterTreeColumns)
                Dim tree = form.Controls.Find("FilterTree", True).OfType(Of FilterTree).Single()
                Assert.Equal({"PD01", "PD02"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                ' Selecting PD02 filters to its one order; the root node shows all three.
                tree.SelectedNode = tree.Nodes(0).Nodes(1)
                Assert.Equal(1, orders.View.Count)
                tree.SelectedNode = tree.Nodes(0)
                Assert.Equal(3, orders.View.Count)

                ' Two rows a page: three orders make two pages, as 1/2 shows.
                orders.LoadTreePageRows = 2
                OnDialog(Of frmSelectField)(Sub(f)
                                                f.ListBox1.SelectedItem = "数量"
                                                f.btnAdd.PerformClick()
                                                f.ListBox1.SelectedItem = "产品"
                                                f.btnAdd.PerformClick()
                                                ' ListBox2 holds the chosen fields in order 数量, 产品;
                                                ' moving index 1 up gives 产品|数量.
                                                f.ListBox2.SelectedIndex = 1
                                                f.btnUP.PerformClick()
                                                f.btnOK.PerformClick()
                                            End Sub)
                Click(form, "加载树")
                Assert.Equal("产品|数量", orders.LoadTreeColumns)
                Dim load = form.Controls.Find("LoadTree", True).OfType(Of LoadTree).Single()
                Assert.Equal("1/2", load.TextBox1.Text)
                ' Only PD01 appears under the root on the first page.
                Assert.Equal({"PD01"}, load.tr.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                load.btnNext.PerformClick()
                Assert.Equal("2/2", load.TextBox1.Text)
                ' On page 2 the root's first child is PD02 and its child the 数量 5; selecting it
                ' filters 订单 to that row.
                load.tr.SelectedNode = load.tr.Nodes(0).Nodes(0).Nodes(0)
                Assert.Equal({"5"}, orders.View.Cast(Of System.Data.DataRowView).Select(Function(r) r("数量").ToString()).ToArray())
                Click(form, "保存")
            End Using
            Using form = Open(path)
                Assert.Equal("产品", GlobalProperties.Tables("订单").FilterTreeColumns)
                ' Both settings are saved with the table.
                Assert.Equal(2, GlobalProperties.Tables("订单").LoadTreePageRows)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub MoveDataBaseMovesTheProjectFileToTheNewFolderButNotOverAnotherFile()
        Dim path = WriteProject()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim moved = IO.Path.Combine(folder, IO.Path.GetFileName(path))
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                Directory.CreateDirectory(folder)
                ' An empty file with the project's name waits in the target folder, so the first
                ' move is refused with one message and the project stays where it was.
                File.WriteAllText(moved, "")
                OnDialog(Of frmMoveDataBase)(Sub(f)
                                                 f.C1FlexGrid1.Rows(0).Cells(2).Value = folder
                                                 f.btnOK.PerformClick()
                                                 f.Close()
                                             End Sub, messages)
                Click(form, "移动数据库")
                Assert.Equal(1, messages.Count)
                Assert.True(File.Exists(path))
                ' With the blocking file gone the move goes through: the old file is gone and
                ' ProjectFile names the new one.
                File.Delete(moved)
                OnDialog(Of frmMoveDataBase)(Sub(f)
                                                 f.C1FlexGrid1.Rows(1).Cells(2).Value = folder
                                                 f.btnOK.PerformClick()
                                             End Sub)
                Click(form, "移动数据库")
                Assert.False(File.Exists(path))
                Assert.Equal(moved, GlobalProperties.ProjectFile)
            End Using
            Using form = Open(moved)
                ' The moved file opens with 订单's three rows.
                Assert.Equal(3, GlobalProperties.DataTables("订单").BaseTable.Rows.Count)
            End Using
        Finally
            File.Delete(path)
            ' Removes the folder with whatever the test left in it.
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ATakenColumnNameIsRefusedAColumnAnExpressionUsesStaysAndUnconvertibleValuesBecomeEmpty()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim orders = GlobalProperties.DataTables("订单").BaseTable
                Dim messages As New List(Of String)
                Dim stayed = False
                OnDialog(Of frmAddDataColumn)(Sub(f)
                                                  ' 数量 is taken: the screen stays open with a message
                                                  ' and the table keeps its two columns.
                                                  f.txtName.Text = "数量"
                                                  f.btnOK.PerformClick()
                                                  stayed = f.Visible
                                                  f.Close()
                                              End Sub, messages)
                Click(form, "增加列")
                Assert.True(stayed)
                Assert.Equal(2, orders.Columns.Count)

                ' 双倍 is added straight to the DataTable, outside the program's commands;
                ' ColumnsChanged is called on the current table after it.
                orders.Columns.Add("双倍", GetType(Integer), "[数量] * 2")
                GlobalProperties.CurrentTable.ColumnsChanged()
                SelectColumn(form, "数量")
                ' Registered before 删除列, so this OnDialog's timer is already running when 删除列
                ' refuses to drop 数量, which 双倍 uses, and records that message too.
                OnDialog(Of frmModiDataColumn)(Sub(f)
                                                   ' Changing 数量 to type index 0 is refused as well, so
                                                   ' 数量 stays Integer: three messages in all.
                                                   f.TypeList.SelectedIndex = 0
                                                   f.Button1.PerformClick()
                                                   f.Close()
                                               End Sub, messages)
                Click(form, "删除列")
                Assert.True(orders.Columns.Contains("数量"))
                Click(form, "修改列")
                Assert.Equal(GetType(Integer), orders.Columns("数量").DataType)
                Assert.Equal(3, messages.Count)

                ' Row 1 gets text that converts to an integer; PD01 in row 0 does not.
                orders.Rows(1)("产品") = "12"
                SelectColumn(form, "产品")
                OnDialog(Of frmModiDataColumn)(Sub(f)
                                                   ' Index 2 gives Integer, as the assertion below
                                                   ' shows; PD01 becomes empty and 12 becomes the
                                                   ' number 12.
                                                   f.TypeList.SelectedIndex = 2
                                                   f.Button1.PerformClick()
                                               End Sub, messages)
                Click(form, "修改列")
                Assert.Equal(GetType(Integer), orders.Columns("产品").DataType)
                Assert.True(orders.Rows(0).IsNull("产品"))
                Assert.Equal(12, orders.Rows(1)("产品"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AViewKeepsAHeaderClickOrAscendingSortThroughASave()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                ' Sorts through the grid as a header click does, 数量 descending, before the first
                ' view is saved.
                form.Grid.Sort(form.Grid.Columns("数量"), ComponentModel.ListSortDirection.Descending)
                For Each name In {"大数", "按产品"}
                    If name = "按产品" Then
                        SelectColumn(form, "产品")
                        ' 升序 on 产品 replaces that sort before the second view is saved.
                        Click(form, "升序")
                    End If
                    OnDialog(Of frmSaveTableView)(Sub(f)
                                                      f.ComboBox1.Text = name
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                    Click(form, "保存视图")
                Next
                Click(form, "保存")
            End Using
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim shown As New List(Of String)
                For Each i In {0, 1}
                    OnDialog(Of frmTableViewList)(Sub(f)
                                                      f.ListBox1.SelectedIndex = i
                                                      f.btnOk.PerformClick()
                                                  End Sub)
                    Click(form, "视图列表")
                    shown.Add(String.Join(" ", GlobalProperties.Tables("订单").View.Cast(Of System.Data.DataRowView).Select(Function(r) r(If(i = 0, "数量", "产品")).ToString())))
                Next
                ' Each view brings back its own sort after the reopen: 7 5 3 by 数量, PD01 PD01 PD02
                ' by 产品.
                Assert.Equal({"7 5 3", "PD01 PD01 PD02"}, shown)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AColumnNameTakenInAnotherCaseIsRefusedAsATakenName()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim messages As New List(Of String)
                ' The first Qty is added; the second and the lower-case qty are refused as taken.
                For Each name In {"Qty", "Qty", "qty"}
                    OnDialog(Of frmAddDataColumn)(Sub(f)
                                                      f.txtName.Text = name
                                                      f.btnOK.PerformClick()
                                                      If f.Visible Then f.Close()
                                                  End Sub, messages)
                    Click(form, "增加列")
                Next
                SelectColumn(form, "产品")
                OnDialog(Of frmModiDataColumn)(Sub(f)
                                                   ' Renaming 产品 to QTY is refused the same way.
                                                   f.txtName.Text = "QTY"
                                                   f.Button1.PerformClick()
                                                   f.Close()
                                               End Sub, messages)
                Click(form, "修改列")
                Dim columns = GlobalProperties.DataTables("订单").BaseTable.Columns
                ' Adding Qty straight to the DataTable gives the DuplicateNameException whose
                ' message each of the three boxes contains.
                Dim exact = Assert.Throws(Of System.Data.DuplicateNameException)(Sub() columns.Add("Qty")).Message
                Assert.Equal(3, messages.Count)
                Assert.All(messages, Sub(m) Assert.Contains(exact, m))
                Assert.Equal({"产品", "数量", "Qty"}, columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName).ToArray())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub EachNumberFormatSettingShowsInTheGridForIntegerAndDecimalColumns()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim orders = GlobalProperties.DataTables("订单").BaseTable
                orders.Columns.Add("单价", GetType(Double))
                orders.Rows(0)("单价") = 2.5
                orders.Rows(1)("单价") = 1234.5
                GlobalProperties.CurrentTable.ColumnsChanged()
                Dim shown As New List(Of String)
                ' Records a cell's formatted text as it shows at that moment, so the whole
                ' sequence of edits is checked in one list.
                Dim cell = Sub(col As String, row As Integer) shown.Add(CStr(form.Grid(form.Grid.Columns(col).Index, row).FormattedValue))
                SelectColumn(form, "单价")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      EditSetting(f.PropertyGrid2, "TextAlign", TextAlignEnum.Right)
                                                      ' Right alignment alone leaves 2.5 as it is.
                                                      cell("单价", 0)
                                                      EditSetting(f.PropertyGrid2, "Decimals", 2)
                                                      EditSetting(f.PropertyGrid2, "FixedDecimals", True)
                                                      ' Two fixed decimals: 2.50.
                                                      cell("单价", 0)
                                                      EditSetting(f.PropertyGrid2, "ThousandSeparator", True)
                                                      EditSetting(f.PropertyGrid2, "ShowCurrencySymbol", True)
                                                      ' Thousand separator and currency symbol on row 1:
                                                      ' 1234.5 shows as ¥1,234.50.
                                                      cell("单价", 1)
                                                      EditSetting(f.PropertyGrid2, "CurrencySymbol", "$")
                                                      EditSetting(f.PropertyGrid2, "PercentStyle", True)
                                                      ' With $ and percent style 2.5 becomes 250.00 and
                                                      ' shows as $250.00%; the earlier settings stay in
                                                      ' force.
                                                      cell("单价", 0)
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                SelectColumn(form, "数量")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      ' FixedDigits 3 pads the integer 3 to 003.
                                                      EditSetting(f.PropertyGrid2, "FixedDigits", 3)
                                                      cell("数量", 0)
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                Assert.Equal({"2.5", "2.50", "¥1,234.50", "$250.00%", "003"}, shown)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub NoRepeatsRefusedOnAColumnThatHoldsRepeatsStaysOffInTheSheetTheFileAndAfterARestart()
        Dim path = WriteProject()
        Dim messages As New List(Of String)
        Dim orders = Function() GlobalProperties.DataTables("订单")
        Dim shown = True
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                SelectColumn(form, "产品")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      ' 产品 holds PD01 twice, so 禁止重复 is refused: the sheet
                                                      ' reads False again right after the edit and the
                                                      ' message names the column.
                                                      EditSetting(f.PropertyGrid2, "Unique", True)
                                                      shown = CType(f.PropertyGrid2.SelectedObject, ColumnProperties).Unique
                                                      f.btnOK.PerformClick()
                                                  End Sub, messages)
                Click(form, "表属性")
                Assert.False(shown)
                Assert.Contains("不能设置列产品的禁止重复", Assert.Single(messages))
                Click(form, "保存")
            End Using
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Assert.False(orders().DataCols("产品").Settings.Unique)
                ' A second PD02 is accepted after the reopen, as no unique rule was saved.
                MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "产品", "PD02", Keys.Enter)
                Assert.Equal(4, orders().BaseTable.Rows.Count)
            End Using
            ' No further box came after the refusal.
            Assert.Single(messages)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AValueAlreadyInANoRepeatsColumnIsRefusedWithAMessageAlsoAfterARestart()
        Dim path = WriteProject()
        Dim messages As New List(Of String)
        Dim names = Function() GlobalProperties.DataTables("产品").BaseTable.Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("名称"))).ToArray()
        ' Waits for the refusal box by type name, keeps its text and closes it, then cancels the
        ' refused edit so the grid leaves edit mode.
        Dim refused = Sub(form As MainForm, row As Integer, value As String)
                          OnDialog(Of Form)(Sub(f)
                                                messages.Add(MainWindowTests.MessageText(f))
                                                f.Close()
                                            End Sub, match:=Function(f) f.GetType().Name.Contains("MessageBox"))
                          MainGridJobTests.TypeInto(form.Grid, row, "名称", value, Keys.Enter)
                          form.Grid.CancelEdit()
                      End Sub
        Try
            Using form = Open(path)
                SetNoRepeats(form, "名称")
                refused(form, form.Grid.NewRowIndex, "PD01")
                ' pd01 differs only in case and is refused as well.
                refused(form, 1, "pd01")
                Assert.Equal({"PD01", "PD02"}, names())
                ' PD03 is new and is taken.
                MainGridJobTests.TypeInto(form.Grid, form.Grid.NewRowIndex, "名称", "PD03", Keys.Enter)
                Assert.Equal({"PD01", "PD02", "PD03"}, names())
                Click(form, "保存")
            End Using
            Using form = Open(path)
                ' After the reopen the rule still holds: PD03 typed over row 0 is refused.
                refused(form, 0, "PD03")
                Assert.Equal({"PD01", "PD02", "PD03"}, names())
            End Using
            ' All three refusals gave a message naming 禁止重复 or unique.
            Assert.Equal(3, messages.Where(Function(m) m.Contains("禁止重复") OrElse m.Contains("unique")).Count())
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub CopyTableWithATakenNameStaysOpenWithWhatWasTyped()
        Dim path = WriteProject()
        Try
            Using form = Open(path)
                Dim messages As New List(Of String)
                Dim stayed = False
                OnDialog(Of frmCopyTable)(Sub(f)
                                              Dim closed = False
                                              ' FormClosed tells whether the screen closed on its
                                              ' own after 确定.
                                              AddHandler f.FormClosed, Sub() closed = True
                                              f.txtName.Text = "产品"
                                              f.btnOK.PerformClick()
                                              ' Stayed means it was not closed and the typed name
                                              ' is still there.
                                              stayed = Not closed AndAlso f.txtName.Text = "产品"
                                              f.Close()
                                          End Sub, messages)
                Click(form, "复制表")
                Assert.True(stayed)
                Assert.Contains("已经存在", messages.Single())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' Answers the next message box with its button answer (Yes, No), its text kept in messages.
    ''' </summary>
    Friend Shared Sub Answer(ByVal answer As String, Optional ByVal messages As List(Of String) = Nothing)
        ' Waits for a box whose type name contains MessageBox, keeps its text and presses the
        ' first button whose text equals answer; it must be called before the action that shows
        ' the box.
        OnDialog(Of Form)(Sub(f)
                              If messages IsNot Nothing Then messages.Add(MainWindowTests.MessageText(f))
                              f.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                          End Sub, match:=Function(f) f.GetType().Name.Contains("MessageBox"))
    End Sub

    ''' <summary>
    ''' Chooses a row by its header and presses Delete; a question that comes is answered with reply.
    ''' </summary>
    Private Shared Sub DeleteRow(ByVal form As MainForm, ByVal row As Integer, ByVal messages As List(Of String), Optional ByVal reply As String = Nothing)
        If reply IsNot Nothing Then Answer(reply, messages)
        ' Only the chosen row is selected, so Delete acts on that row alone.
        form.Grid.ClearSelection()
        form.Grid.Rows(row).Selected = True
        ' OnKeyDown is protected; invoking Control's virtual method by reflection runs the grid's
        ' override, as a Delete key press does.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.Grid, {New System.Windows.Forms.KeyEventArgs(Keys.Delete)})
    End Sub

    <Fact>
    Public Sub DeleteAsksUnlessTheTableSaysNotAndLockRowKeepsToTheTablesLockSwitchesAlsoAfterARestart()
        Dim path = WriteProject()
        Dim messages As New List(Of String)
        Dim rows = Function() GlobalProperties.DataTables("订单").BaseTable.Rows
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                ' No keeps all three rows; Yes then removes row 1, 数量 5.
                DeleteRow(form, 1, messages, "No")
                Assert.Equal(3, rows().Count)
                DeleteRow(form, 1, messages, "Yes")
                Assert.Equal({3, 7}, rows().Cast(Of System.Data.DataRow).Select(Function(r) CInt(r("数量"))).ToArray())
                Assert.Equal(2, messages.Count)
                form.Grid.CurrentCell = form.Grid(0, 0)
                ' Locks row 0, 数量 3, while locking is still allowed.
                Click(form, "锁定行")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      ' Turns off the delete question, locking and
                                                      ' unlocking for 订单.
                                                      EditSetting(f.PropertyGrid1, "DeleteRowPrompt", False)
                                                      EditSetting(f.PropertyGrid1, "AllowLockRow", False)
                                                      EditSetting(f.PropertyGrid1, "AllowUnLockRow", False)
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                Click(form, "保存")
            End Using
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                For Each row In {0, 1}
                    form.Grid.CurrentCell = form.Grid(0, row)
                    ' 锁定行 cannot unlock the locked row 0 nor lock row 1, giving True, False.
                    Click(form, "锁定行")
                Next
                Assert.Equal({True, False}, rows().Cast(Of System.Data.DataRow).Select(Function(r) Table.IsRowLocked(r)).ToArray())
                ' No Answer is registered: a question here would block the test, so passing shows
                ' none came, and the unlocked row 1 is deleted.
                DeleteRow(form, 1, messages)
                Assert.Equal(1, rows().Count)
                Assert.Equal(2, messages.Count)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub HeaderAlignmentBooleanFormatAndListOnlyValuesTakeEffectInTheGridAfterARestart()
        Dim path = WriteProject(Sub(ds)
                                    ds.Tables("订单").Columns.Add("付清", GetType(Boolean))
                                    ' Row 2 of 付清 stays empty.
                                    ds.Tables("订单").Rows(0)("付清") = True
                                    ds.Tables("订单").Rows(1)("付清") = False
                                End Sub)
        Dim rows = Function() GlobalProperties.DataTables("订单").BaseTable.Rows
        Try
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                SelectColumn(form, "付清")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      EditSetting(f.PropertyGrid2, "TextAlignFixed", TextAlignEnum.Center)
                                                      ' Yes;No gives the text for True, then for False.
                                                      EditSetting(f.PropertyGrid2, "BooleanFormat", "Yes;No")
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                SelectColumn(form, "产品")
                OnDialog(Of frmDataTableProperty)(Sub(f)
                                                      ' Values are limited to the list PD01|PD02, with
                                                      ' other values refused.
                                                      EditSetting(f.PropertyGrid2, "ComboList", "PD01|PD02")
                                                      EditSetting(f.PropertyGrid2, "AllowEditValue", False)
                                                      f.btnOK.PerformClick()
                                                  End Sub)
                Click(form, "表属性")
                Click(form, "保存")
            End Using
            Using form = Open(path)
                form.tabControl1.SelectedIndex = 1
                Dim grid = form.Grid
                ' TextAlignFixed sets the header cell: MiddleCenter.
                Assert.Equal(DataGridViewContentAlignment.MiddleCenter, grid.Columns("付清").HeaderCell.Style.Alignment)
                Assert.Equal({"Yes", "No"}, {0, 1}.Select(Function(r) CStr(grid(grid.Columns("付清").Index, r).FormattedValue)).ToArray())
                form.tabControl1.SelectedIndex = 0
                ' The same grid serves each page: 产品's page has no 付清 column, and back on 订单 it is
                ' the last visible one.
                Assert.False(grid.Columns.Contains("付清"))
                form.tabControl1.SelectedIndex = 1
                Assert.Equal("付清", grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Last().Name)
                MainGridJobTests.TypeInto(grid, 2, "付清", "Yes", Keys.Enter)
                MainGridJobTests.TypeInto(grid, 1, "付清", "No", Keys.Enter)
                ' Yes fills the empty row 2 with True; No keeps row 1 False.
                Assert.Equal({True, False, True}, rows().Cast(Of System.Data.DataRow).Select(Function(r) CBool(r("付清"))).ToArray())
                MainGridJobTests.TypeInto(grid, 0, "产品", "PD09", Keys.Enter)
                ' PD09 is not in the list: the cell stays in edit mode, on a row and on the new
                ' row alike, and each edit is cancelled.
                Assert.True(grid.IsCurrentCellInEditMode)
                grid.CancelEdit()
                MainGridJobTests.TypeInto(grid, grid.NewRowIndex, "产品", "PD09", Keys.Enter)
                Assert.True(grid.IsCurrentCellInEditMode)
                grid.CancelEdit()
                MainGridJobTests.TypeInto(grid, 2, "产品", "PD02", Keys.Enter)
                ' PD02 is in the list and is written to row 2.
                Assert.Equal({"PD01", "PD02", "PD02"}, rows().Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("产品"))).ToArray())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
