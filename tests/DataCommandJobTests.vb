Imports System.IO
Imports Evvivia

''' <summary>
''' This class shares the serial collection with the other tests that touch GlobalProperties and the
''' main window.
''' </summary>
<Collection("GlobalProperties")>
Public Class DataCommandJobTests

    ''' <summary>
    ''' Rows: two rows starting with PD, a row with a literal * in its product and no date, and a
    ''' row whose product and quantity are null. Each project gets its own GUID folder, so Cleanup
    ''' can remove the Attachments folder with it.
    ''' </summary>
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

    ''' <summary>
    ''' The ribbon button is found by its caption through MainWindowTests.RibbonButton.
    ''' </summary>
    Private Shared Sub Click(ByVal form As MainForm, ByVal caption As String)
        MainWindowTests.RibbonButton(form, caption).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs action on the first open form of type T once it shows (the ribbon handler's modal dialog).
    ''' </summary>
    Friend Shared Function OnDialog(Of T As Form)(ByVal action As Action(Of T)) As Timer
        ' The awaited screen is named in ScreenWatchdog.Awaited before the click that opens it.
        ScreenWatchdog.Awaited = GetType(T).Name
        ' The ribbon handler shows its dialog modally, so the click does not return until the
        ' dialog closes. This WinForms timer keeps ticking inside the modal loop and polls every
        ' 50 ms for the dialog.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                   ' A form can be in OpenForms before it is shown, so it is
                                   ' skipped until it is visible.
                                   If f Is Nothing OrElse Not f.Visible Then Return
                                   ' The timer stops before the action runs, so the action runs
                                   ' once even if it pumps messages itself. The caller's Using
                                   ' block disposes the timer after the click returns.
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
        ' The new-row placeholder is skipped. Convert.ToString turns DBNull into "", which is why
        ' the null product shows as an empty string.
        Return form.Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells(col).Value)).ToArray()
    End Function

    Private Shared Sub SelectCell(ByVal form As MainForm, ByVal col As String, ByVal row As Integer)
        ' Setting CurrentCell picks the column and value that the ribbon commands work on.
        form.Grid.CurrentCell = form.Grid.Rows(row).Cells(col)
    End Sub

    Private Shared Sub Cleanup(ByVal path As String)
        ' The whole folder is deleted recursively, including any Attachments folder made beside
        ' the project.
        Directory.Delete(IO.Path.GetDirectoryName(path), True)
    End Sub

    <Fact>
    Public Sub SyscmdFilterButtonsFilterTheCurrentColumnAndAscendingSortsIt()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' The string filter dialog opens filled with the current cell's value.
                SelectCell(form, "产品", 0)
                Using OnDialog(Of frmFilterString)(Sub(f)
                                                      Assert.Equal("PD01", f.TextBox1.Text)
                                                      f.TextBox1.Text = "PD"
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    Click(form, "开头是")
                End Using
                Assert.Equal({"PD01", "PD02"}, Shown(form, "产品"))
                ' 不包含 replaces the starts-with filter instead of adding to it. The prefilled PD01
                ' leaves every other row, including the null product, because a negated rule keeps
                ' nulls.
                form.Grid.BeginEdit(True)
                Using OnDialog(Of frmFilterString)(Sub(f) f.Button1.PerformClick())
                    Click(form, "不包含")
                End Using
                Assert.Equal({"PD02", "XB*1", ""}, Shown(form, "产品"))
                SelectCell(form, "数量", 0)
                ' Quantity 5 appears twice, so 重复值 keeps PD02 and XB*1.
                Click(form, "重复值")
                Assert.Equal({"PD02", "XB*1"}, Shown(form, "产品"))
                SelectCell(form, "数量", 0)
                ' Only 3 occurs once, so 唯一值 keeps PD01. The null quantity does not count as a
                ' unique value.
                Click(form, "唯一值")
                Assert.Equal({"PD01"}, Shown(form, "产品"))
                ' 空值 and then 非空值 act on the still-current quantity column, each replacing the
                ' previous filter, so three rows remain for the sort.
                Click(form, "空值")
                Assert.Equal({""}, Shown(form, "产品"))
                Click(form, "非空值")
                SelectCell(form, "产品", 0)
                Click(form, "升序")
                Assert.Equal({"PD01", "PD02", "XB*1"}, Shown(form, "产品"))
                SelectCell(form, "日期", 0)
                form.Grid.BeginEdit(True)
                ' Sorting by date puts the row without a date (XB*1) first. Ascending order places
                ' nulls ahead of values.
                Click(form, "升序")
                Assert.Equal({"XB*1", "PD01", "PD02"}, Shown(form, "产品"))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    ''' <summary>
    ''' Picks a file in the running file dialog: its file name box, then Open.
    ''' </summary>
    Friend Shared Function PickFile(ByVal file As String) As Timer
        ' The file dialog shows as a managed form named DialogForm, so its controls can be walked
        ' and driven like any other form.
        ScreenWatchdog.Awaited = "the file dialog for " & file
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Stop()
                                   Dim all As New List(Of Control)
                                   ' The walk collects every nested control, since the name box
                                   ' and the Open button sit inside containers.
                                   Dim walk As Action(Of Control) = Sub(c)
                                                                        all.Add(c)
                                                                        For Each ch As Control In c.Controls
                                                                            walk(ch)
                                                                        Next
                                                                    End Sub
                                   walk(f)
                                   ' The first combo box with an editable text box is the file
                                   ' name box.
                                   all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                   all.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                               End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub InsertFileCopiesTheChosenFileIntoTheAttachmentsOfAFileColumn()
        Dim path = WriteProject()
        Dim source = IO.Path.Combine(EventCodeJobTests.NewFolder(), "合同.txt")
        File.WriteAllText(source, "合同")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' Only a column whose ExtendColumnType is File copies the picked file into
                ' Attachments beside the project, and the cell keeps just the file name.
                GlobalProperties.DataTables("订单").DataCols("附件").ExtendColumnType = ExtendColumnTypeEnum.File
                SelectCell(form, "附件", 1)
                Using PickFile(source)
                    Click(form, "插入文件")
                End Using
                Dim name = IO.Path.GetFileName(source)
                Assert.Equal(name, form.Grid.Rows(1).Cells("附件").Value)
                Assert.Equal("合同", File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(path), "Attachments", name)))
                SelectCell(form, "产品", 1)
                ' For an ordinary text column, the same command stores the full source path.
                Using PickFile(source)
                    Click(form, "插入文件")
                End Using
                Assert.Equal(source, form.Grid.Rows(1).Cells("产品").Value)
            End Using
        Finally
            Cleanup(source)
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub FilterScreensOpenByColumnTypeAndOkFiltersWhileCancelLeavesTheView()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SelectCell(form, "数量", 1)
                Using OnDialog(Of frmFilterNumeric)(Sub(f)
                                                       ' The numeric dialog opens with row 1's quantity, 5.
                                                       Assert.Equal(5D, f.C1NumericEdit1.Value)
                                                       f.Button1.PerformClick()
                                                   End Sub)
                    ' Not equal to 5 keeps PD01 (quantity 3) and the row with a null quantity.
                    Click(form, "不等于")
                End Using
                Assert.Equal({"PD01", ""}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterNumeric)(Sub(f)
                                                       f.C1NumericEdit1.Text = "1"
                                                       ' Button2 closes without filtering, so the view
                                                       ' stays as it was.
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
                    ' The between filter replaces the previous one. The date column's between
                    ' filter keeps PD02 and the null-product row. The second bound matches that
                    ' row's date, so the upper bound is inclusive, and XB*1 with no date drops
                    ' out.
                    Click(form, "介于")
                End Using
                Assert.Equal({"PD02", ""}, Shown(form, "产品"))
                SelectCell(form, "产品", 0)
                Using OnDialog(Of frmFilterSelect)(Sub(f)
                                                      ' The selection list offers every distinct product
                                                      ' of the whole table in order, with null shown as
                                                      ' "".
                                                      Assert.Equal({"PD01", "PD02", "XB*1", ""}, f.CheckedListBox1.Items.Cast(Of String).ToArray())
                                                      f.CheckBox1.Checked = True
                                                      f.CheckedListBox1.SetItemChecked(0, False)
                                                      ' With CheckBox1 checked and PD01 unchecked, the
                                                      ' other three values remain.
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    Click(form, "选择筛选")
                End Using
                Assert.Equal({"PD02", "XB*1", ""}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterExpression)(Sub(f)
                                                          f.ColumnList.SelectedItem = "数量"
                                                          f.ColumnList.SelectedIndex = 1
                                                          ' The expression uses DataColumn expression syntax.
                                                          ' "[数量] < 4" keeps PD01, and a comparison with a
                                                          ' null is not true, so "Is Null" is needed to keep
                                                          ' the null-product row.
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
            Using form = MainWindowTests.OpenMainForm(path)
                ' Row 3's product is null, so 等于 with the empty prefilled value matches empty
                ' cells and leaves only that row.
                SelectCell(form, "产品", 3)
                Using OnDialog(Of frmFilterString)(Sub(f) f.Button1.PerformClick())
                    Click(form, "等于")
                End Using
                Assert.Equal({""}, Shown(form, "产品"))
                Using OnDialog(Of frmFilterDate)(Sub(f)
                                                    f.C1DateEdit1.Text = ""
                                                    f.Button1.PerformClick()
                                                    ' With an empty date, the ordering mode reports
                                                    ' Cancel and the view keeps its single row.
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
    Public Sub FindMovesTheCursorToEachMatchAndReplaceChangesTheMatchedCells()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SelectCell(form, "产品", 0)
                Click(form, "查找")
                Dim find = Application.OpenForms.OfType(Of frmFindReplace).Single()
                ' One form serves both modes, and its height tells them apart: 193 for find and
                ' 311 for replace.
                Assert.Equal(193, find.Height)
                Assert.Equal("产品", find.ColList.SelectedItem)
                ' Index 0 widens the search beyond the preselected product column, since the
                ' matches below land in column 1, the quantity column.
                find.ColList.SelectedIndex = 0
                find.MatchMode.SelectedIndex = 1
                find.ContentFind.Text = "5"
                find.FindNext.PerformClick()
                Assert.Equal({1, 1}, {form.Grid.CurrentCell.RowIndex, form.Grid.CurrentCell.OwningColumn.Index})
                find.FindNext.PerformClick()
                ' Each FindNext moves the current cell to the next match, here the two rows whose
                ' quantity is 5.
                Assert.Equal({2, 1}, {form.Grid.CurrentCell.RowIndex, form.Grid.CurrentCell.OwningColumn.Index})
                find.MatchMode.SelectedIndex = 2
                find.CaseSensitive.Checked = True
                find.ContentFind.Text = "x"
                Dim message As String = Nothing
                ' No cell holds a lowercase x when the search is case-sensitive, so a message box
                ' opens. This timer catches any form other than the two known ones, keeps its
                ' caption and closes it.
                Using closer As New Timer With {.Interval = 50}
                    AddHandler closer.Tick, Sub()
                                                Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not TypeOf f Is MainForm AndAlso Not TypeOf f Is frmFindReplace)
                                                If box Is Nothing Then Return
                                                closer.Stop()
                                                message = box.Text
                                                box.Close()
                                            End Sub
                    closer.Start()
                    find.FindNext.PerformClick()
                End Using
                Assert.Equal(find.Text, message)
                find.Close()

                Click(form, "替换")
                Dim replace = Application.OpenForms.OfType(Of frmFindReplace).Single()
                Assert.Equal(311, replace.Height)
                ' The replace view keeps the match mode and case setting from the find, and
                ' preselects the column of the current cell, which the last find left on quantity.
                Assert.Equal(2, replace.MatchMode.SelectedIndex)
                Assert.True(replace.CaseSensitive.Checked)
                replace.CaseSensitive.Checked = False
                Assert.Equal("数量", replace.ColList.SelectedItem)
                replace.ColList.SelectedIndex = 0
                replace.ContentFind.Text = "pd"
                replace.ContentReplace.Text = "QQ"
                ' The first replace click only moves to the match and leaves the cell unchanged.
                ' The second click replaces it, PD01 becoming QQ01, and moves on to row 1.
                replace.cmdReplace.PerformClick()
                Assert.Equal("PD01", form.Grid.Rows(0).Cells("产品").Value)
                replace.cmdReplace.PerformClick()
                Assert.Equal("QQ01", form.Grid.Rows(0).Cells("产品").Value)
                Assert.Equal(1, form.Grid.CurrentCell.RowIndex)
                replace.ReplaceMode.SelectedIndex = 1
                ' With ReplaceMode 1 the whole cell is replaced, so PD02 becomes QQ. QQ01 no
                ' longer matches pd and stays as it is.
                replace.cmdReplaceAll.PerformClick()
                Assert.Equal({"QQ01", "QQ", "XB*1", ""}, Shown(form, "产品"))
                replace.Close()
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub WidthHeightAndHiddenColumnsChangeTheGrid()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SelectCell(form, "数量", 0)
                ' Width applies to every selected column, here quantity (current) and date. The
                ' dialog opens with the current column's width.
                form.Grid.Rows(0).Cells("日期").Selected = True
                Using OnDialog(Of frmColWidth)(Sub(f)
                                                  Assert.Equal(form.Grid.Columns("数量").Width.ToString(), f.txtColWidth.Text)
                                                  f.txtColWidth.Text = "155"
                                                  f.btnOK.PerformClick()
                                              End Sub)
                    Click(form, "列宽")
                End Using
                Assert.Equal({155, 155}, {form.Grid.Columns("数量").Width, form.Grid.Columns("日期").Width})
                Assert.NotEqual(155, form.Grid.Columns("产品").Width)

                Using OnDialog(Of frmRowHeight)(Sub(f)
                                                   f.txtRowHeight.Text = "40"
                                                   ' With chkSameHeight checked, every row gets the
                                                   ' typed height.
                                                   f.chkSameHeight.Checked = True
                                                   f.btnOK.PerformClick()
                                               End Sub)
                    Click(form, "行高")
                End Using
                Assert.True(form.Grid.Rows.Cast(Of DataGridViewRow).All(Function(r) r.Height = 40))
                form.Grid.Rows(1).Cells("产品").Value = "第一行" & vbCrLf & "第二行" & vbCrLf & "第三行"
                Using OnDialog(Of frmRowHeight)(Sub(f)
                                                   ' Automatic height fits the three-line text, so row
                                                   ' 1 ends up taller than row 0.
                                                   f.AutoRowHeight.Checked = True
                                                   f.chkSameHeight.Checked = False
                                                   f.btnOK.PerformClick()
                                               End Sub)
                    Click(form, "行高")
                End Using
                Assert.True(form.Grid.Rows(1).Height > form.Grid.Rows(0).Height)

                SelectCell(form, "产品", 0)
                Click(form, "隐藏列")
                SelectCell(form, "日期", 0)
                Click(form, "隐藏列")
                Assert.False(form.Grid.Columns("产品").Visible)
                Using OnDialog(Of frmUnHideCol)(Sub(f)
                                                   Assert.Equal({"产品", "日期"}, f.CheckedListBox1.Items.Cast(Of String).ToArray())
                                                   ' The unhide list shows the hidden columns in hiding
                                                   ' order. The assertions show that Button3 checked
                                                   ' both entries, so unchecking 日期 restores only 产品.
                                                   f.Button3.PerformClick()
                                                   f.CheckedListBox1.SetItemChecked(1, False)
                                                   f.Button1.PerformClick()
                                               End Sub)
                    Click(form, "取消隐藏列")
                End Using
                Assert.True(form.Grid.Columns("产品").Visible)
                Assert.False(form.Grid.Columns("日期").Visible)
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub EditsLocksAndAlignmentAreUndoneAndRedoneFromTheRibbon()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SelectCell(form, "数量", 0)
                ' The value is typed into the editing control and committed with EndEdit, so the
                ' undo list records a cell edit.
                form.Grid.BeginEdit(True)
                form.Grid.EditingControl.Text = "8"
                form.Grid.EndEdit()
                Dim row = GlobalProperties.DataTables("订单").BaseTable.Rows(0)
                Assert.Equal(8, row("数量"))
                Click(form, "撤销")
                Assert.Equal(3, row("数量"))
                Click(form, "重做")
                Assert.Equal(8, row("数量"))

                Click(form, "锁定行")
                Assert.False(form.Grid.BeginEdit(True))
                ' The lock command works through a system column keyed by
                ' ProjectFunction.SysLockKey, which never shows in the grid.
                Assert.DoesNotContain(form.Grid.Columns.Cast(Of DataGridViewColumn), Function(c) c.Visible AndAlso c.DataPropertyName = ProjectFunction.SysLockKey)
                SelectCell(form, "产品", 1)
                Click(form, "锁定列")
                Assert.False(form.Grid.BeginEdit(True))
                SelectCell(form, "日期", 1)
                Assert.True(form.Grid.BeginEdit(True))
                ' CancelEdit and EndEdit close the edit that succeeded, so no pending edit carries
                ' into the next command.
                form.Grid.CancelEdit()
                form.Grid.EndEdit()
                Click(form, "锁定表")
                Assert.False(form.Grid.BeginEdit(True))
                Click(form, "居中")
                Assert.Equal(DataGridViewContentAlignment.MiddleCenter, form.Grid.Columns("日期").DefaultCellStyle.Alignment)

                ' Undo reverses the steps newest first: alignment, table lock, column lock, row
                ' lock, then the edit.
                Click(form, "撤销")
                Assert.Equal(DataGridViewContentAlignment.MiddleLeft, form.Grid.Columns("日期").DefaultCellStyle.Alignment)
                Click(form, "撤销")
                Assert.True(form.Grid.BeginEdit(True))
                form.Grid.CancelEdit()
                form.Grid.EndEdit()
                SelectCell(form, "产品", 1)
                Click(form, "撤销")
                Assert.True(form.Grid.BeginEdit(True))
                form.Grid.CancelEdit()
                form.Grid.EndEdit()
                SelectCell(form, "产品", 0)
                Click(form, "撤销")
                Assert.True(form.Grid.BeginEdit(True))
                form.Grid.CancelEdit()
                form.Grid.EndEdit()
                Click(form, "撤销")
                Assert.Equal(3, row("数量"))
                ' An undo on an empty list changes nothing, and redo then repeats the edit.
                Click(form, "撤销")
                Assert.Equal(3, row("数量"))
                Click(form, "重做")
                Assert.Equal(8, row("数量"))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub ANewStepClearsTheRedoListAndEmptyListsUndoNothing()
        Dim t As New System.Data.DataTable
        t.Columns.Add("数", GetType(Integer))
        Dim row = t.Rows.Add(1)
        Dim list As New UndoInfoListClass
        ' An empty list has nothing to undo and returns False.
        Assert.False(list.Undo())
        ' The CellUndo keeps the value at construction (1), so Changed is true once the cell holds
        ' 2.
        Dim first As New CellUndo(Nothing, row, "数")
        row("数") = 2
        Assert.True(first.Changed)
        list.Add(first)
        Assert.True(list.Undo())
        Assert.Equal(1, row("数"))
        Dim second As New CellUndo(Nothing, row, "数")
        row("数") = 5
        ' Adding a step after an undo empties the redo list, so the undone first step can never be
        ' redone.
        list.Add(second)
        Assert.False(list.Redo())
        Assert.True(list.Undo())
        Assert.Equal(1, row("数"))
        ' The first step left the undo list when it was undone, so only the second step remains to
        ' undo.
        Assert.False(list.Undo())
        Assert.True(list.Redo())
        Assert.Equal(5, row("数"))
    End Sub

    <Fact>
    Public Sub ADeletedRowIsKeptInTheRecycleBinAndRestoredIntoTheTable()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' Deleting through the row view moves the row into the recycle bin, and it stays
                ' there after saving and reopening.
                CType(form.Grid.Rows(1).DataBoundItem, System.Data.DataRowView).Delete()
                Assert.Equal({"PD01", "XB*1", ""}, Shown(form, "产品"))
                ProjectFunction.SaveProject()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                Using OnDialog(Of frmRecyle)(Sub(f)
                                                 Assert.Equal(1, f.C1FlexGrid1.Rows.Count)
                                                 Assert.Equal("PD02", f.C1FlexGrid1.Rows(0).Cells("产品").Value)
                                                 f.C1FlexGrid1.Rows(0).Selected = True
                                                 f.Button1.PerformClick()
                                                 Assert.Equal(0, f.C1FlexGrid1.Rows.Count)
                                                 Assert.Equal(DialogResult.OK, f.DialogResult)
                                             End Sub)
                    Click(form, "回收站")
                End Using
                ' A restored row is appended after the remaining rows and keeps its values, here
                ' quantity 5.
                Assert.Equal({"PD01", "XB*1", "", "PD02"}, Shown(form, "产品"))
                Assert.Equal(5, form.Grid.Rows(3).Cells("数量").Value)
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub TotalsShowUnderTheChosenColumnsAndGetUniqueKeepsOneRowPerValue()
        Dim path = WriteProject()
        Dim ds As New System.Data.DataSet()
        ds.ReadXml(path)
        ' The caption 件数 is set in the file, so header texts use the caption while lookups still
        ' use the column name.
        ds.Tables("订单").Columns("数量").Caption = "件数"
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Using OnDialog(Of frmSelectTotalColumns)(Sub(f)
                                                            ' For the sum, the list offers only numeric columns,
                                                            ' and 数量 is the one integer column.
                                                            Assert.Equal({"数量"}, f.CList.Items.Cast(Of String).ToArray())
                                                            f.Button1.PerformClick()
                                                            f.Button3.PerformClick()
                                                        End Sub)
                    Click(form, "求和")
                End Using
                ' The header becomes caption, line break, then the total: 3 + 5 + 5 = 13, with the
                ' null ignored. The header row grows to fit both lines.
                Assert.Equal({"产品", "件数" & vbCrLf & "求和：13"}, {form.Grid.Columns("产品").HeaderText, form.Grid.Columns("数量").HeaderText})
                Assert.True(form.Grid.ColumnHeadersHeight > TextRenderer.MeasureText("件数" & vbCrLf & "求和：13", form.Grid.ColumnHeadersDefaultCellStyle.Font).Height)
                Using OnDialog(Of frmSelectTotalColumns)(Sub(f)
                                                            ' Counting offers all columns and keeps the earlier
                                                            ' choice checked. Each chosen header is replaced,
                                                            ' and 3 counts the non-null cells.
                                                            Assert.Equal({"产品", "数量", "日期", "附件"}, f.CList.Items.Cast(Of String).ToArray())
                                                            Assert.Equal({"数量"}, f.CList.CheckedItems.Cast(Of String).ToArray())
                                                            f.CList.SetItemChecked(0, True)
                                                            f.Button3.PerformClick()
                                                        End Sub)
                    Click(form, "计数")
                End Using
                Assert.Equal("产品" & vbCrLf & "计数：3", form.Grid.Columns("产品").HeaderText)
                Assert.Equal("件数" & vbCrLf & "计数：3", form.Grid.Columns("数量").HeaderText)

                SelectCell(form, "数量", 0)
                Using OnDialog(Of frmGetUnique)(Sub(f)
                                                   Assert.Equal("数量", f.ComboBox1.SelectedItem)
                                                   f.ComboBox2.SelectedIndex = 1
                                                   ' With ComboBox2 at index 1, the later of the two
                                                   ' rows with quantity 5 (XB*1) stays, and the null
                                                   ' quantity counts as its own value.
                                                   f.Button1.PerformClick()
                                               End Sub)
                    Click(form, "去除重复值")
                End Using
                Assert.Equal({"PD01", "XB*1", ""}, Shown(form, "产品"))
                ProjectFunction.SaveProject()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                ' After saving and reopening, only the four data columns are visible.
                Assert.Equal(4, form.Grid.Columns.Cast(Of DataGridViewColumn).Count(Function(c) c.Visible))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    Private Shared Sub ClickLabel(ByVal c As Control)
        ' Labels have no PerformClick, so the protected OnClick is invoked through reflection.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub AMemoIsEditedAndPicturesAreAddedShownAndDeletedWithTheirFiles()
        Dim path = WriteProject()
        Dim picture = IO.Path.Combine(EventCodeJobTests.NewFolder(), "图片.png")
        Using bmp As New Drawing.Bitmap(4, 3)
            bmp.Save(picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SelectCell(form, "产品", 0)
                Using OnDialog(Of frmEditMemo)(Sub(f)
                                                  ' The memo dialog opens with the cell's text. The
                                                  ' change it makes goes on the undo list like a typed
                                                  ' edit.
                                                  Assert.Equal("PD01", f.TextBox1.Text)
                                                  f.TextBox1.Text = "第一行" & vbCrLf & "第二行"
                                                  f.Button1.PerformClick()
                                              End Sub)
                    Click(form, "编辑文本")
                End Using
                Assert.Equal("第一行" & vbCrLf & "第二行", form.Grid.Rows(0).Cells("产品").Value)
                Click(form, "撤销")
                Assert.Equal("PD01", form.Grid.Rows(0).Cells("产品").Value)

                ' An Image column opens the picture viewer from the 附件 button and copies added
                ' pictures into Attachments beside the project.
                GlobalProperties.DataTables("订单").DataCols("附件").ExtendColumnType = ExtendColumnTypeEnum.Image
                SelectCell(form, "附件", 0)
                Dim copied = IO.Path.Combine(IO.Path.GetDirectoryName(path), "Attachments", IO.Path.GetFileName(picture))
                Using OnDialog(Of frmPictureViewer)(Sub(f)
                                                       Assert.Null(f.PictureViewer1.C1PictureBox1.Image)
                                                       Using PickFile(picture)
                                                           ClickLabel(f.PictureViewer1.Add)
                                                       End Using
                                                       ' The viewer shows the copied picture (4 pixels
                                                       ' wide), and ImageFiles holds its file name.
                                                       Assert.Equal(4, f.PictureViewer1.C1PictureBox1.Image.Width)
                                                       Assert.Equal(IO.Path.GetFileName(picture), f.PictureViewer1.ImageFiles)
                                                       Assert.True(File.Exists(copied))
                                                       Using OnDialog(Of frmDeleteAttachFile)(Sub(d)
                                                                                                 ' rdoDelete removes the file along with the cell
                                                                                                 ' value. chkAuto is checked too, and later deleting
                                                                                                 ' a row also removes its copy.
                                                                                                 d.rdoDelete.Checked = True
                                                                                                 d.chkAuto.Checked = True
                                                                                                 d.Button1.PerformClick()
                                                                                             End Sub)
                                                           ClickLabel(f.PictureViewer1.Delete)
                                                       End Using
                                                       Assert.Null(f.PictureViewer1.C1PictureBox1.Image)
                                                       f.Close()
                                                   End Sub)
                    Click(form, "附件")
                End Using
                Assert.False(File.Exists(copied))
                Assert.Equal(DBNull.Value, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("附件"))
                Using PickFile(picture)
                    Click(form, "插入文件")
                End Using
                CType(form.Grid.Rows(0).DataBoundItem, System.Data.DataRowView).Delete()
                Assert.False(File.Exists(copied))
            End Using
        Finally
            Cleanup(picture)
            Cleanup(path)
        End Try
    End Sub

    ''' <summary>
    ''' With AutoDeleteAttachFile off, deleting from the file manager clears the list and the cell
    ''' but keeps the copied file.
    ''' </summary>
    <Fact>
    Public Sub AFileColumnListsItsFilesInTheFileManagerAndKeepsThemWhenAutoDeleteIsOff()
        Dim path = WriteProject()
        Dim source = IO.Path.Combine(EventCodeJobTests.NewFolder(), "合同.txt")
        File.WriteAllText(source, "清单")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim column = GlobalProperties.DataTables("订单").DataCols("附件")
                column.ExtendColumnType = ExtendColumnTypeEnum.File
                column.AutoDeleteAttachFile = BooleanEnum.FalseString
                SelectCell(form, "附件", 2)
                Dim copied = IO.Path.Combine(IO.Path.GetDirectoryName(path), "Attachments", IO.Path.GetFileName(source))
                Using OnDialog(Of frmPictureViewer)(Sub(f)
                                                       Dim manager = f.Controls.OfType(Of FileManager).Single()
                                                       Using PickFile(source)
                                                           ClickLabel(manager.Add)
                                                       End Using
                                                       Assert.Equal({IO.Path.GetFileName(source)}, manager.ListBox1.Items.Cast(Of String).ToArray())
                                                       ' FullView switches the list from file names to full
                                                       ' paths inside Attachments.
                                                       ClickLabel(manager.FullView)
                                                       Assert.Equal(copied, manager.ListBox1.Items(0))
                                                       ClickLabel(manager.Delete)
                                                       Assert.Equal(0, manager.ListBox1.Items.Count)
                                                       f.Close()
                                                   End Sub)
                    Click(form, "附件")
                End Using
                Assert.True(File.Exists(copied))
                Assert.Equal(DBNull.Value, GlobalProperties.DataTables("订单").BaseTable.Rows(2)("附件"))
            End Using
        Finally
            Cleanup(source)
            Cleanup(path)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the settings (name, value, ...) of a column in 表属性's column sheet, then 确定.
    ''' </summary>
    Private Shared Sub SetColumn(ByVal form As MainForm, ByVal col As String, ByVal ParamArray settings As Object())
        SelectCell(form, col, 0)
        Using OnDialog(Of frmDataTableProperty)(Sub(f)
                                                   ' The settings come as name and value pairs. An odd
                                                   ' count makes settings(i + 1) run past the end.
                                                   For i = 0 To settings.Length - 1 Step 2
                                                       TableStructureJobTests.EditSetting(f.PropertyGrid2, CStr(settings(i)), settings(i + 1))
                                                   Next
                                                   f.btnOK.PerformClick()
                                               End Sub)
            Click(form, "表属性")
        End Using
    End Sub

    <Fact>
    Public Sub AFileColumnKeepsItsFilesInItsFolderSeparatedByItsSeparatorAndPicksThemFromItsSourceFolder()
        Dim path = WriteProject()
        '来源目录 is the temporary folder itself: the dialog remembers it, so it must outlast the test
        Dim source = IO.Path.GetTempPath()
        ' The GUID prefix keeps the file names apart from anything else in the shared temporary
        ' folder.
        Dim note = Guid.NewGuid().ToString("N")
        File.WriteAllText(IO.Path.Combine(source, note & "1.txt"), "1")
        File.WriteAllText(IO.Path.Combine(source, note & "2.txt"), "2")
        Dim docs = IO.Path.Combine(IO.Path.GetDirectoryName(path), "Attachments", "docs1")
        Dim cell = Function() GlobalProperties.DataTables("订单").BaseTable.Rows(0)("附件")
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SetColumn(form, "附件", "ExtendColumnType", ExtendColumnTypeEnum.File, "FolderName", "docs1", "Separator", ";", "SourceFolder", source, "AutoDeleteAttachFile", BooleanEnum.TrueString)
                SelectCell(form, "附件", 0)
                ' A bare file name is enough because the dialog opens in the column's
                ' SourceFolder.
                Using PickFile(note & "1.txt")
                    Click(form, "插入文件")
                End Using
                Using OnDialog(Of frmPictureViewer)(Sub(f)
                                                       Dim manager = f.Controls.OfType(Of FileManager).Single()
                                                       Using PickFile(note & "2.txt")
                                                           ClickLabel(manager.Add)
                                                       End Using
                                                       ' Two files in one cell are joined by the column's
                                                       ' Separator and copied into the docs1 folder under
                                                       ' Attachments.
                                                       Assert.Equal(note & "1.txt;" & note & "2.txt", cell())
                                                       ClickLabel(manager.FullView)
                                                       Assert.Equal({IO.Path.Combine(docs, note & "1.txt"), IO.Path.Combine(docs, note & "2.txt")}, manager.ListBox1.Items.Cast(Of String).ToArray())
                                                       ClickLabel(manager.Delete)
                                                       f.Close()
                                                   End Sub)
                    Click(form, "附件")
                End Using
                ' Delete removed the first file, so the cell and the folder keep only the second,
                ' the folder because auto delete is on.
                Assert.Equal(note & "2.txt", cell())
                Assert.Equal({note & "2.txt"}, Directory.GetFiles(docs).Select(Function(p) IO.Path.GetFileName(p)))
            End Using
        Finally
            File.Delete(IO.Path.Combine(source, note & "1.txt"))
            File.Delete(IO.Path.Combine(source, note & "2.txt"))
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub ARemoteColumnAddsShowsAndDeletesItsPicturesOnTheFtpServerAndReportsAServerItCannotReach()
        Dim path = WriteProject()
        Dim picture = IO.Path.Combine(EventCodeJobTests.NewFolder(), "pic.png")
        Using bmp As New Drawing.Bitmap(4, 3)
            bmp.Save(picture, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim root = EventCodeJobTests.NewFolder()
        Dim pics = Directory.CreateDirectory(IO.Path.Combine(root, "shop", "pics")).FullName
        Using bmp As New Drawing.Bitmap(5, 2)
            bmp.Save(IO.Path.Combine(pics, "old.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim port As Integer
        ' StartServer serves root from a local FTP process on the port it returns. RootDir and
        ' FolderName place the pictures in shop/pics under root.
        Dim server = FtpJobTests.StartServer(root, port)
        Dim message As String = Nothing
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SetColumn(form, "附件", "ExtendColumnType", ExtendColumnTypeEnum.Image, "Remote", True, "Host", "127.0.0.1:" & port, "UTF8", True, "RootDir", "shop", "FolderName", "pics", "AutoDeleteAttachFile", BooleanEnum.TrueString)
                GlobalProperties.DataTables("订单").BaseTable.Rows(1)("附件") = "old.png"
                SelectCell(form, "附件", 0)
                Using OnDialog(Of frmPictureViewer)(Sub(f)
                                                       Dim viewer = f.PictureViewer1
                                                       Using PickFile(picture)
                                                           ClickLabel(viewer.Add)
                                                       End Using
                                                       ' Add uploads the picture next to old.png on the
                                                       ' server, and the cell of row 0 holds its name.
                                                       Assert.Equal({"old.png", "pic.png"}, Directory.GetFiles(pics).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n))
                                                       Assert.Equal("pic.png", viewer.ImageFiles)
                                                       ' NextRecord moves to row 1, which shows old.png (5
                                                       ' pixels wide). For a remote column, the Manager
                                                       ' button is visible and lists both server files.
                                                       ClickLabel(viewer.NextRecord)
                                                       Assert.Equal(5, viewer.C1PictureBox1.Image.Width)
                                                       Assert.True(viewer.Manager.Visible)
                                                       ProjectJobTests.WithDialog(Of frmFTPDialog)(Sub() ClickLabel(viewer.Manager),
                                                                                                    Sub(d)
                                                                                                        Assert.Equal(2, d.C1FlexGrid1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                                                                                                        d.btnClose.PerformClick()
                                                                                                    End Sub)
                                                       ' Deleting old.png removes it from the server and
                                                       ' clears row 1. No local Attachments folder is ever
                                                       ' made for a remote column.
                                                       ClickLabel(viewer.Delete)
                                                       f.Close()
                                                   End Sub)
                    Click(form, "附件")
                End Using
                Assert.Equal({"pic.png"}, Directory.GetFiles(pics).Select(Function(p) IO.Path.GetFileName(p)))
                Assert.Equal(DBNull.Value, GlobalProperties.DataTables("订单").BaseTable.Rows(1)("附件"))
                Assert.False(Directory.Exists(IO.Path.Combine(IO.Path.GetDirectoryName(path), "Attachments")))

                ' With the server gone, inserting a file reports a message containing 远程文件. The
                ' cell stays null, and the main window stays open.
                server.Kill()
                server.WaitForExit()
                Using closer As New Timer With {.Interval = 100}
                    AddHandler closer.Tick, Sub()
                                                Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(b) b.GetType().Name.Contains("MessageBox"))
                                                If box Is Nothing Then Return
                                                message = MainWindowTests.MessageText(box)
                                                box.Close()
                                            End Sub
                    closer.Start()
                    SelectCell(form, "附件", 2)
                    Using PickFile(picture)
                        Click(form, "插入文件")
                    End Using
                End Using
                Assert.Contains("远程文件", message)
                Assert.Equal(DBNull.Value, GlobalProperties.DataTables("订单").BaseTable.Rows(2)("附件"))
                Assert.True(form.Visible)
            End Using
        Finally
            If Not server.HasExited Then server.Kill()
            Directory.Delete(root, True)
            Cleanup(picture)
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
        ' Names are sorted ordinally, so "O'N" comes before "a*b" because uppercase letters sort
        ' before lowercase.
        Dim names = Function(f As String) t.Select(f).Select(Function(r) CStr(r(0))).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
        ' Starts-with treats * as a literal, so only a*b matches. A quote in the value is escaped,
        ' so O'N matches exactly.
        Assert.Equal({"a*b"}, names(frmFilterString.BuildFilter("名称", frmFilterString.FilterModeEnum.开头是, "a*")))
        Assert.Equal({"O'N"}, names(frmFilterString.BuildFilter("名称", frmFilterString.FilterModeEnum.等于, "O'N")))
        ' 类似 keeps * as a wildcard, so both a*b and axb match.
        Assert.Equal({"a*b", "axb"}, names(frmFilterString.BuildFilter("名称", frmFilterString.FilterModeEnum.类似, "a*")))
        ' Not less than 2 keeps axb and the row with a null number, since negated rules keep
        ' nulls.
        Assert.Equal({"O'N", "axb"}, names(frmFilterNumeric.BuildFilter("数", frmFilterNumeric.FilterModeEnum.不小于, 2)))
        ' Equal to DBNull becomes a null test. An ordering mode with DBNull gives Nothing, meaning
        ' no filter.
        Assert.Equal({"O'N"}, names(frmFilterNumeric.BuildFilter("数", frmFilterNumeric.FilterModeEnum.等于, DBNull.Value)))
        Assert.Null(frmFilterNumeric.BuildFilter("数", frmFilterNumeric.FilterModeEnum.大于, DBNull.Value))
        ' Date equality compares whole days, so a value in the afternoon still matches. Not later
        ' than also keeps the null date.
        Assert.Equal({"a*b"}, names(frmFilterDate.BuildFilter("日", frmFilterDate.FilterModeEnum.等于, New Date(2026, 3, 4))))
        Assert.Equal({"O'N", "a*b"}, names(frmFilterDate.BuildFilter("日", frmFilterDate.FilterModeEnum.不晚于, New Date(2026, 3, 4))))
        ' True negates the range, so only the null row lies outside 1 to 2. A DBNull bound leaves
        ' that end open, so 2 and above keeps axb.
        Assert.Equal({"O'N"}, names(frmFilterNumericBetween.BuildFilter("数", 1D, 2D, True)))
        Assert.Equal({"axb"}, names(frmFilterNumericBetween.BuildFilter("数", 2D, DBNull.Value, False)))
        ' An empty selection matches no row.
        Assert.Empty(names(frmFilterSelect.BuildFilter("名称", New String() {})))
    End Sub

    <Fact>
    Public Sub AFilterLeavingNoRowsLosesNoRowAndClearingItShowsAllRows()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                SelectCell(form, "产品", 0)
                Using OnDialog(Of frmFilterString)(Sub(f)
                                                      f.TextBox1.Text = ""
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    ' Every string starts with "", so 开头不是 with empty text shows nothing, and the
                    ' null product is excluded too.
                    Click(form, "开头不是")
                End Using
                Assert.Empty(Shown(form, "产品"))
                ' With no rows shown, only the new-row placeholder can hold the current cell.
                ' Filtering from it must neither add a row nor lose one.
                SelectCell(form, "产品", form.Grid.NewRowIndex)
                Using OnDialog(Of frmFilterString)(Sub(f)
                                                      f.TextBox1.Text = ""
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    Click(form, "开头是")
                End Using
                Assert.Equal({"PD01", "PD02", "XB*1", ""}, Shown(form, "产品"))
                Assert.Equal(4, GlobalProperties.DataTables("订单").BaseTable.Rows.Count)
                Using OnDialog(Of frmFilterString)(Sub(f)
                                                      f.TextBox1.Text = ""
                                                      f.Button1.PerformClick()
                                                  End Sub)
                    Click(form, "开头不是")
                End Using
                Using OnDialog(Of frmFilterExpression)(Sub(f)
                                                          ' Button23 and then OK clear the expression, so
                                                          ' every row shows again.
                                                          f.Button23.PerformClick()
                                                          f.Button1.PerformClick()
                                                      End Sub)
                    Click(form, "表达式筛选")
                End Using
                Assert.Equal({"PD01", "PD02", "XB*1", ""}, Shown(form, "产品"))
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub RowsJustTypedAndChosenByTheirHeadersAreDeletedIntoTheRecycleBin()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim grid = form.Grid
                For Each name In {"Alpha", "Beta"}
                    SelectCell(form, "产品", grid.NewRowIndex)
                    grid.BeginEdit(True)
                    grid.EditingControl.Text = name
                    ' Enter goes through ProcessDialogKey, as a real key press would, to commit
                    ' each typed row.
                    GetType(DataGridView).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {Keys.Enter})
                Next
                grid.Rows(4).Selected = True
                grid.Rows(5).Selected = True
                ' The delete confirmation is answered Yes in advance.
                TableStructureJobTests.Answer("Yes")
                ' The Delete key reaches the grid's OnKeyDown through reflection. The two selected
                ' new rows leave the table and land in the recycle table.
                GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {New System.Windows.Forms.KeyEventArgs(Keys.Delete)})
                Assert.Equal({"PD01", "PD02", "XB*1", ""}, Shown(form, "产品"))
                Assert.Equal(4, GlobalProperties.DataTables("订单").BaseTable.Rows.Count)
                Assert.Equal({"Alpha", "Beta"}, GlobalProperties.Tables("订单").RecycleTable.Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("产品"))).OrderBy(Function(n) n).ToArray())
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub

    <Fact>
    Public Sub AverageOfAnIntegerColumnIsItsExactMean()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Using OnDialog(Of frmSelectTotalColumns)(Sub(f)
                                                            ' Item 0 is 数量, the only numeric column.
                                                            f.CList.SetItemChecked(0, True)
                                                            f.Button3.PerformClick()
                                                        End Sub)
                    Click(form, "平均值")
                End Using
                ' The mean is 13 / 3 computed as a Double, not rounded to an integer. The null
                ' quantity is left out of both the sum and the count.
                Assert.Equal("数量" & vbCrLf & "平均值：" & Convert.ToString(13 / 3), form.Grid.Columns("数量").HeaderText)
            End Using
        Finally
            Cleanup(path)
        End Try
    End Sub
End Class
