Imports System.Drawing
Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class ProjectJobTests

    Private Shared Function WriteProject(ByVal folder As String) As String
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        ds.Tables("订单").Rows.Add("PD01")
        Dim path = IO.Path.Combine(folder, "orders.xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    Private Shared Function OpenMainForm(ByVal path As String) As MainForm
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    ''' <summary>Runs drive on the first open dialog of type T once it shows, while click blocks.</summary>
    Private Shared Sub WithDialog(Of T As Form)(ByVal click As Action, ByVal drive As Action(Of T))
        Dim failure As Exception = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault
                                       If f Is Nothing OrElse Not f.Visible Then Return
                                       timer.Stop()
                                       Try
                                           drive(f)
                                       Catch ex As Exception
                                           failure = ex
                                       End Try
                                       If f.Visible Then f.Close()
                                   End Sub
            timer.Start()
            click()
        End Using
        If failure IsNot Nothing Then Throw New Exception("dialog", failure)
    End Sub

    Private Shared Function TempFolder() As String
        Return Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>Sets a property shown in grid as the user does, raising the grid's PropertyValueChanged.</summary>
    Private Shared Sub SetInGrid(ByVal grid As PropertyGrid, ByVal name As String, ByVal value As Object)
        Dim item = FindItem(grid, name)
        Dim pd = item.PropertyDescriptor
        Dim owner = grid.SelectedObject
        Dim old = pd.GetValue(owner)
        pd.SetValue(owner, value)
        grid.SelectedGridItem = item
        GetType(PropertyGrid).GetMethod("OnPropertyValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New PropertyValueChangedEventArgs(item, old)})
    End Sub

    Private Shared Function FindItem(ByVal grid As PropertyGrid, ByVal name As String) As GridItem
        Dim root = grid.SelectedGridItem
        Do While root.Parent IsNot Nothing
            root = root.Parent
        Loop
        Dim found As GridItem = Nothing
        Dim walk As Action(Of GridItem) = Sub(g)
                                               If g.PropertyDescriptor IsNot Nothing AndAlso g.PropertyDescriptor.Name = name Then found = g
                                               For Each c As GridItem In g.GridItems
                                                   walk(c)
                                               Next
                                           End Sub
        walk(root)
        Return found
    End Function

    <Fact>
    Public Sub AProjectSettingChangedInProjectPropertiesShowsAtOnceAndAfterReopening()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = OpenMainForm(path)
                Assert.True(SharedState._projectSettings.MaxForm)
                WithDialog(Of frmProjectProperty)(
                    Sub() MainWindowTests.RibbonButton(form, "项目属性").PerformClick(),
                    Sub(f)
                        Assert.NotNull(FindItem(f.PropertyGrid1, "FormWidth"))
                        Assert.Null(FindItem(f.PropertyGrid1, "Initialize"))
                        SetInGrid(f.PropertyGrid1, "MaxForm", False)
                        SetInGrid(f.PropertyGrid1, "FormWidth", 640)
                        SetInGrid(f.PropertyGrid1, "FormHeight", 480)
                        SetInGrid(f.PropertyGrid2, "Initialize", New EventString("Vars(""a"") = 1"))
                        Assert.Equal("Vars(""a"") = 1", f.txtCode2.Text)
                        f.btnOK.PerformClick()
                    End Sub)
                Assert.Equal(FormWindowState.Normal, form.WindowState)
                Assert.Equal(New Drawing.Size(640, 480), form.Size)
                form.Close()
            End Using
            Using form = OpenMainForm(path)
                Assert.Equal(New Drawing.Size(640, 480), form.Size)
                Assert.False(SharedState._projectSettings.MaxForm)
                Assert.True(SharedState._projectSettings.MaximizeBox)
                Assert.Equal("Vars(""a"") = 1", SharedState._projectSettings.Initialize.ToString)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ALookAndFeelChangeShowsInTheGridAndIsKeptWithTheProject()
        Dim folder = TempFolder()
        Dim path = WriteProject(folder)
        Try
            Using form = OpenMainForm(path)
                WithDialog(Of frmLookAndFeelProperty)(
                    Sub() MainWindowTests.RibbonButton(form, "表格外观").PerformClick(),
                    Sub(f)
                        Assert.Null(FindItem(f.PropertyGrid1, "GridLineDirection"))
                        SetInGrid(f.PropertyGrid1, "BackColor", Color.Yellow)
                        f.btnApply.PerformClick()
                        Assert.True(f.Visible)
                        Assert.Equal(Color.Yellow, form.Grid.DefaultCellStyle.BackColor)
                        SetInGrid(f.PropertyGrid1, "BackColor", Color.Red)
                        f.btnCancelChanges.PerformClick()
                        Assert.Equal(Color.Yellow, FindItem(f.PropertyGrid1, "BackColor").Value)
                        SetInGrid(f.PropertyGrid2, "GridLineDirection", GridLineDirectionEnum.Horizontal)
                        f.btnOK.PerformClick()
                        Assert.False(f.Visible)
                    End Sub)
                Assert.Equal(DataGridViewCellBorderStyle.SingleHorizontal, form.Grid.CellBorderStyle)
                form.Close()
            End Using
            Using form = OpenMainForm(path)
                Assert.Equal(Color.Yellow, form.Grid.DefaultCellStyle.BackColor)
                Assert.Equal(DataGridViewCellBorderStyle.SingleHorizontal, form.Grid.CellBorderStyle)
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ANewProjectWithTwoTablesIsCreatedAndOpensInTheMainWindow()
        Dim folder = TempFolder()
        Try
            Using form = OpenMainForm(WriteProject(folder))
                WithDialog(Of frmNewFile)(
                    Sub() MainWindowTests.RibbonButton(form, "新建项目").PerformClick(),
                    Sub(f)
                        Assert.StartsWith("管理项目", f.txtName.Text)
                        f.txtFolder.Text = folder
                        f.txtName.Text = "库存"
                        f.StructureEditor1.DataTable.Rows.Add("名称", "字符型")
                        f.StructureEditor1.DataTable.Rows.Add("单价", "小数型")
                        f.StructureEditor1.DataTable.Rows.Add("日期", "日期型")
                        f.StructureEditor1.C1FlexGrid1.CurrentCell = f.StructureEditor1.C1FlexGrid1(0, 1)
                        f.btnMoveUp.PerformClick()
                        f.StructureEditor1.C1FlexGrid1.CurrentCell = f.StructureEditor1.C1FlexGrid1(0, 2)
                        f.btnDelete.PerformClick()
                        f.TablePages.SelectedIndex = 1
                        f.StructureEditor2.DataTable.Rows.Add("数量", "整数型")
                        f.btnAdd.PerformClick()
                        Assert.Equal(4, f.TablePages.TabCount)
                        f.TablePages.SelectedIndex = 2
                        f.btnDel.PerformClick()
                        f.btnOK.PerformClick()
                    End Sub)
                Dim path = IO.Path.Combine(folder, "库存", "库存.xml")
                Assert.Equal(path, GlobalProperties.ProjectFile)
                Assert.Equal({"表A", "表B"}, form.tabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
                Dim a = GlobalProperties.DataTables("表A").BaseTable
                Assert.Equal({"单价", "名称"}, a.Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName))
                Assert.Equal(GetType(Double), a.Columns("单价").DataType)
                Assert.Equal(GetType(Integer), GlobalProperties.DataTables("表B").BaseTable.Columns("数量").DataType)
                Assert.True(File.Exists(path))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
