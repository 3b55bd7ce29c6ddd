Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class DataCommandJobTests

    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Columns.Add("日期", GetType(Date))
        orders.Columns.Add("附件", GetType(String))
        orders.Rows.Add("PD01", 3, New Date(2026, 1, 5))
        orders.Rows.Add("PD02", 5, New Date(2026, 1, 9))
        orders.Rows.Add("XB*1", 5, DBNull.Value)
        orders.Rows.Add(DBNull.Value, DBNull.Value, New Date(2026, 2, 1))
        ds.Tables.Add("客户").Columns.Add("名称", GetType(String))
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "项目.xml")
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    Private Shared Function OpenMainForm(ByVal path As String) As MainForm
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    Private Shared Sub Click(ByVal form As MainForm, ByVal caption As String)
        MainWindowTests.RibbonButton(form, caption).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs action on the first open form of type T once it shows (the ribbon handler's modal dialog).
    ''' </summary>
    Private Shared Function OnDialog(Of T As Form)(ByVal action As Action(Of T)) As Timer
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                   If f Is Nothing OrElse Not f.Visible Then Return
                                   timer.Stop()
                                   action(f)
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>
    ''' The values of a column in the rows the grid shows, in order.
    ''' </summary>
    Private Shared Function Shown(ByVal form As MainForm, ByVal col As String) As String()
        Return form.Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(col).Value)).ToArray()
    End Function

    Private Shared Sub SelectCell(ByVal form As MainForm, ByVal col As String, ByVal row As Integer)
        form.Grid.CurrentCell = form.Grid.Rows(row).Cells(col)
    End Sub

    Private Shared Sub Cleanup(ByVal path As String)
        Directory.Delete(IO.Path.GetDirectoryName(path), True)
    End Sub

    <Fact>
    Public Sub SyscmdFilterButtonsFilterTheCurrentColumnAndAscendingSortsIt()
        Dim path = WriteProject()
        Try
            Using form = OpenMainForm(path)
                SelectCell(form, "产品", 0)
                Using OnDialog(Of frmFilterString)(Sub(f)
                                                      Assert.Equal("PD01", f.TextBox1.Text)
                                                      f.TextBox1.Text = "PD"
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    Click(form, "开头是")
                End Using
                Assert.Equal({"PD01", "PD02"}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterString)(Sub(f) f.Button1.PerformClick())
                    Click(form, "不包含")
                End Using
                Assert.Equal({"PD02", "XB*1", ""}, Shown(form, "产品"))
                SelectCell(form, "数量", 0)
                Click(form, "重复值")
                Assert.Equal({"PD02", "XB*1"}, Shown(form, "产品"))
                Click(form, "空值")
                Assert.Equal({""}, Shown(form, "产品"))
                Click(form, "非空值")
                SelectCell(form, "产品", 0)
                Click(form, "升序")
                Assert.Equal({"PD01", "PD02", "XB*1"}, Shown(form, "产品"))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a file in the running file dialog: its file name box, then Open.
    ''' </summary>
    Friend Shared Function PickFile(ByVal file As String) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   Dim all As New List(Of Control)
                                   Dim walk As Action(Of Control) = Sub(c)
                                                                        all.Add(c)
                                                                        For Each ch As Control In c.Controls
                                                                            walk(ch)
                                                                        Next
                                                                    End Sub
                                   walk(f)
                                   all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                   all.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                               End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub InsertFileCopiesTheChosenFileIntoTheAttachmentsOfAFileColumn()
        Dim path = WriteProject()
        Dim source = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        File.WriteAllText(source, "合同")
        Try
            Using form = OpenMainForm(path)
                GlobalProperties.DataTables("订单").DataCols.ElementAt(3).ExtendColumnType = ExtendColumnTypeEnum.File
                SelectCell(form, "附件", 1)
                Using PickFile(source)
                    Click(form, "插入文件")
                End Using
                Dim name = IO.Path.GetFileName(source)
                Assert.Equal(name, form.Grid.Rows(1).Cells("附件").Value)
                Assert.Equal("合同", File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(path), "Attachments", name)))
                SelectCell(form, "产品", 1)
                Using PickFile(source)
                    Click(form, "插入文件")
                End Using
                Assert.Equal(source, form.Grid.Rows(1).Cells("产品").Value)
            End Using
        Finally
            File.Delete(source)
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub FilterScreensOpenByColumnTypeAndOkFiltersWhileCancelLeavesTheView()
        Dim path = WriteProject()
        Try
            Using form = OpenMainForm(path)
                SelectCell(form, "数量", 1)
                Using OnDialog(Of frmFilterNumeric)(Sub(f)
                                                       Assert.Equal(5D, f.C1NumericEdit1.Value)
                                                       f.Button1.PerformClick()
                                                   End Sub)
                    Click(form, "不等于")
                End Using
                Assert.Equal({"PD01", ""}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterNumeric)(Sub(f)
                                                       f.C1NumericEdit1.Text = "1"
                                                       f.Button2.PerformClick()
                                                   End Sub)
                    Click(form, "大于")
                End Using
                Assert.Equal({"PD01", ""}, Shown(form, "产品"))
                SelectCell(form, "日期", 0)
                Using OnDialog(Of frmFilterDateBetween)(Sub(f)
                                                           f.C1DateEdit1.Text = "2026-01-06"
                                                           f.C1DateEdit2.Text = "2026-02-01"
                                                           f.Button1.PerformClick()
                                                       End Sub)
                    Click(form, "介于")
                End Using
                Assert.Equal({"PD02", ""}, Shown(form, "产品"))
                SelectCell(form, "产品", 0)
                Using OnDialog(Of frmFilterSelect)(Sub(f)
                                                      Assert.Equal({"PD01", "PD02", "XB*1", ""}, f.CheckedListBox1.Items.Cast(Of String).ToArray())
                                                      f.CheckBox1.Checked = True
                                                      f.CheckedListBox1.SetItemChecked(0, False)
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    Click(form, "选择筛选")
                End Using
                Assert.Equal({"PD02", "XB*1", ""}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterExpression)(Sub(f)
                                                          f.ColumnList.SelectedItem = "数量"
                                                          f.ColumnList.SelectedIndex = 1
                                                          f.txtExpression.Text = "[数量] < 4 Or [产品] Is Null"
                                                          f.Button1.PerformClick()
                                                      End Sub)
                    Click(form, "表达式筛选")
                End Using
                Assert.Equal({"PD01", ""}, Shown(form, "产品"))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub AnEmptyValueMatchesEmptyCellsForEqualsAndLeavesTheViewForOrderingModes()
        Dim path = WriteProject()
        Try
            Using form = OpenMainForm(path)
                SelectCell(form, "产品", 3)
                Using OnDialog(Of frmFilterString)(Sub(f) f.Button1.PerformClick())
                    Click(form, "等于")
                End Using
                Assert.Equal({""}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterDate)(Sub(f)
                                                    f.C1DateEdit1.Text = ""
                                                    f.Button1.PerformClick()
                                                    Assert.Equal(DialogResult.Cancel, f.DialogResult)
                                                End Sub)
                    SelectCell(form, "日期", 0)
                    Click(form, "小于")
                End Using
                Assert.Equal({""}, Shown(form, "产品"))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub FilterRulesEscapeLiteralsNegateWithNullsAndCompareWholeDays()
        Dim t As New System.Data.DataTable
        t.Columns.Add("名称", GetType(String))
        t.Columns.Add("数", GetType(Integer))
        t.Columns.Add("日", GetType(Date))
        t.Rows.Add("a*b", 1, New Date(2026, 3, 4, 15, 0, 0))
        t.Rows.Add("axb", 2, New Date(2026, 3, 5))
        t.Rows.Add("O'N", DBNull.Value, DBNull.Value)
        Dim names = Function(f As String) t.Select(f).Select(Function(r) CStr(r(0))).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
        Assert.Equal({"a*b"}, names(frmFilterString.BuildFilter("名称", frmFilterString.FilterModeEnum.开头是, "a*")))
        Assert.Equal({"O'N"}, names(frmFilterString.BuildFilter("名称", frmFilterString.FilterModeEnum.等于, "O'N")))
        Assert.Equal({"a*b", "axb"}, names(frmFilterString.BuildFilter("名称", frmFilterString.FilterModeEnum.类似, "a*")))
        Assert.Equal({"O'N", "axb"}, names(frmFilterNumeric.BuildFilter("数", frmFilterNumeric.FilterModeEnum.不小于, 2)))
        Assert.Equal({"O'N"}, names(frmFilterNumeric.BuildFilter("数", frmFilterNumeric.FilterModeEnum.等于, DBNull.Value)))
        Assert.Null(frmFilterNumeric.BuildFilter("数", frmFilterNumeric.FilterModeEnum.大于, DBNull.Value))
        Assert.Equal({"a*b"}, names(frmFilterDate.BuildFilter("日", frmFilterDate.FilterModeEnum.等于, New Date(2026, 3, 4))))
        Assert.Equal({"O'N", "a*b"}, names(frmFilterDate.BuildFilter("日", frmFilterDate.FilterModeEnum.不晚于, New Date(2026, 3, 4))))
        Assert.Equal({"O'N"}, names(frmFilterNumericBetween.BuildFilter("数", 1D, 2D, True)))
        Assert.Equal({"axb"}, names(frmFilterNumericBetween.BuildFilter("数", 2D, DBNull.Value, False)))
        Assert.Empty(names(frmFilterSelect.BuildFilter("名称", New String() {})))
    End Sub
End Class
