Imports System.IO
Imports Evvivia

''' <summary>
''' Shares GlobalProperties' static state, so it runs in the same non-parallel collection as the
''' grid and project tests.
''' </summary>
<Collection("GlobalProperties")>
Public Class ImportExportJobTests

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own directory for its
    ''' project and data files.
    ''' </summary>
    Private ReadOnly _dir As String = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' A project of two tables: 订单 (key 产品) and 产品.
    ''' </summary>
    Private Function OpenProject() As MainForm
        ' 订单 gets a primary key on 产品 so merges can match rows by key and the asserts can use
        ' Rows.Find.
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.PrimaryKey = {orders.Columns(0)}
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        ds.Tables.Add("产品").Columns.Add("名称", GetType(String))
        ds.Tables("产品").Rows.Add("笔")
        Dim path = IO.Path.Combine(_dir, "project.xml")
        ' Every test's project lives at _dir/project.xml; SaveProject writes back to it, and tests
        ' reread it.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        ' Loads the project as if its path had been passed on the command line; the caller
        ' disposes the returned form.
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    Private Function WriteFile(ByVal name As String, ByVal ParamArray lines As String()) As String
        Dim path = IO.Path.Combine(_dir, name)
        ' WriteAllLines writes UTF-8 without a byte-order mark, so the importers get the Chinese
        ' captions in that encoding.
        File.WriteAllLines(path, lines)
        Return path
    End Function

    ''' <summary>
    ''' Depth-first: each control, then all of its descendants, since the wanted fields can sit
    ''' inside containers.
    ''' </summary>
    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Clicks the ribbon button; while its screens are open, answers a file dialog with fileName, closes
    ''' message boxes (their text is returned), runs the next act on each new screen on top and closes a
    ''' screen on top that was already acted on.
    ''' </summary>
    Friend Shared Function Drive(ByVal form As MainForm, ByVal caption As String, ByVal fileName As String, ByVal ParamArray acts As Action(Of Form)()) As List(Of String)
        ScreenWatchdog.Awaited = caption & "'s screen"
        Dim messages As New List(Of String)
        Dim acted As New List(Of Form)
        Dim failure As Exception = Nothing
        ' Runs on the UI thread every 100 ms; ticks keep arriving inside the modal loops the
        ' ribbon click opens, which is how the screens get answered before PerformClick returns.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       ' Screens other than the main window; the last one in
                                       ' OpenForms is the most recently opened and is taken as the
                                       ' one on top.
                                       Dim forms = Application.OpenForms.Cast(Of Form).Where(Function(f) Not TypeOf f Is MainForm).ToArray()
                                       If forms.Length = 0 Then Exit Sub
                                       Dim top = forms.Last()
                                       Dim typeName = top.GetType().FullName
                                       ' The file dialog is matched by type name; its editable
                                       ' combo box takes fileName, and Open or Save accepts it.
                                       If typeName.Contains("DialogForm") Then
                                           Dim controls = AllControls(top)
                                           controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = fileName
                                           controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                       ElseIf typeName.Contains("MessageBox") Then
                                           ' The text is recorded before closing so callers can
                                           ' assert on it; message boxes never use up an act.
                                           messages.Add(MainWindowTests.MessageText(top))
                                           top.Close()
                                       ElseIf Not acted.Contains(top) AndAlso acted.Count < acts.Length Then
                                           acted.Add(top)
                                           Dim act = acts(acted.Count - 1)
                                           ' Posted with BeginInvoke so the tick returns first;
                                           ' the act may open further modal screens, which this
                                           ' timer answers on later ticks.
                                           top.BeginInvoke(New Action(Sub()
                                                                          Try
                                                                              act(top)
                                                                          Catch ex As Exception
                                                                              ' Only the first failure is kept; catching it here
                                                                              ' stops an assertion inside an act from being thrown
                                                                              ' into the message loop.
                                                                              If failure Is Nothing Then failure = ex
                                                                          End Try
                                                                      End Sub))
                                       Else
                                           ' A screen already acted on, or any screen once the
                                           ' acts run out, is closed so the ribbon click can
                                           ' return.
                                           top.Close()
                                       End If
                                   End Sub
            timer.Start()
            ' The click returns only after its screens are closed; the Using then disposes the
            ' timer.
            MainWindowTests.RibbonButton(form, caption).PerformClick()
        End Using
        ' ExceptionDispatchInfo rethrows the act's exception with its original stack trace, so the
        ' test fails at the act.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Return messages
    End Function

    <Fact>
    Public Sub TextFilesAreImportedAsTablesMergedIntoTheCurrentTableAndTheTableExported()
        Dim tabFile = WriteFile("进货.txt", "产品" & vbTab & "数量", "PD03" & vbTab & "7", "PD04" & vbTab & "9")
        Dim commaFile = WriteFile("补货.csv", "产品,数量", "PD01,4", "PD05,1")
        Dim exported = IO.Path.Combine(_dir, "订单.csv")
        Using form = OpenProject()
            ' With default settings the tab-separated file is read with its first line as
            ' captions, so 2 rows come in.
            Drive(form, "从文本文件导入", tabFile, Sub(f)
                Dim d = CType(f, frmImportFromText)
                d.Button1.PerformClick()
                d.Button3.PerformClick()
            End Sub)
            Drive(form, "从文本文件导入", commaFile, Sub(f)
                                                     Dim d = CType(f, frmImportFromText)
                                                     d.Button1.PerformClick()
                                                     ' After Comma is checked the preview holds 2 data
                                                     ' rows, not 3, since the caption line is not a row.
                                                     d.Comma.Checked = True
                                                     Assert.Equal(2, CType(d.Grid.DataSource, System.Data.DataTable).Rows.Count)
                                                     d.Button3.PerformClick()
                                                 End Sub)
            ' Imported tables are added after 订单 and 产品, each named after its file without the
            ' extension.
            Assert.Equal({"订单", "产品", "进货", "补货"}, form.tabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
            ' The last import becomes the current table.
            Assert.Same(GlobalProperties.Tables("补货"), GlobalProperties.CurrentTable)
            Assert.Equal("PD05", GlobalProperties.Tables("补货").BaseTable.Rows(1)("产品"))
            Assert.Equal(2, GlobalProperties.Tables("进货").BaseTable.Rows.Count)

            ' Merge works on the current table, so 订单's tab is selected first.
            form.tabControl1.SelectedIndex = 0
            Drive(form, "从文本文件合并", commaFile, Sub(f)
                Dim d = CType(f, frmMergeFromText)
                d.Comma.Checked = True
                d.Button1.PerformClick()
            End Sub)
            Dim orders = GlobalProperties.Tables("订单").BaseTable
            ' 补货.csv updates PD01 from 3 to 4 and adds PD05, giving PD01, PD02 and PD05.
            Assert.Equal(3, orders.Rows.Count)
            Assert.Equal(4, orders.Rows.Find("PD01")("数量"))
            Assert.Equal(1, orders.Rows.Find("PD05")("数量"))

            Drive(form, "导出到文本文件", exported, Sub(f)
                Dim d = CType(f, frmExportToText)
                d.Comma.Checked = True
                d.Button3.PerformClick()
            End Sub)
            ' The caption line, then the rows in table order, comma-separated.
            Assert.Equal({"产品,数量", "PD01,4", "PD02,5", "PD05,1"}, File.ReadAllLines(exported))

            ProjectFunction.SaveProject()
        End Using
        Dim saved As New System.Data.DataSet
        saved.ReadXml(IO.Path.Combine(_dir, "project.xml"), System.Data.XmlReadMode.ReadSchema)
        ' Rereading the saved project shows the imported 进货 table was stored with its 2 rows.
        Assert.Equal(2, saved.Tables("进货").Rows.Count)
    End Sub

    <Fact>
    Public Sub XmlTablesAreImportedAndMergedAndTheTableExportedAsXml()
        Dim ds As New System.Data.DataSet
        ' Two tables so the import screen has two to list; 补货 shares the key PD01 with 订单.
        ds.Tables.Add("客户").Columns.Add("名称", GetType(String))
        ds.Tables("客户").Rows.Add("甲")
        Dim restock = ds.Tables.Add("补货")
        restock.Columns.Add("产品", GetType(String))
        restock.Columns.Add("数量", GetType(Integer))
        restock.Rows.Add("PD01", 8)
        restock.Rows.Add("PD06", 2)
        Dim xmlFile = IO.Path.Combine(_dir, "来源.xml")
        ds.WriteXml(xmlFile, System.Data.XmlWriteMode.WriteSchema)
        Dim exported = IO.Path.Combine(_dir, "订单导出.xml")
        Using form = OpenProject()
            Drive(form, "从XML文件导入", xmlFile, Sub(f)
                                                 Dim d = CType(f, frmImportFromXML)
                                                 d.Button1.PerformClick()
                                                 ' Tables are listed in file order.
                                                 Assert.Equal({"客户", "补货"}, d.lstTables.Items.Cast(Of String).ToArray())
                                                 d.Button3.PerformClick()
                                             End Sub)
            Assert.Equal("甲", GlobalProperties.Tables("客户").BaseTable.Rows(0)("名称"))
            form.tabControl1.SelectedIndex = 0
            Drive(form, "从XML文件合并", xmlFile, Sub(f)
                                                 Dim d = CType(f, frmMergeFromXML)
                                                 d.lstTables.SelectedIndex = 1
                                                 ' With SkipExistRow, PD01 keeps 3 instead of taking
                                                 ' 8, while PD06 is added with 2.
                                                 d.SkipExistRow.Checked = True
                                                 d.Button3.PerformClick()
                                             End Sub)
            Dim orders = GlobalProperties.Tables("订单").BaseTable
            Assert.Equal(3, orders.Rows.Find("PD01")("数量"))
            Assert.Equal(2, orders.Rows.Find("PD06")("数量"))
            Drive(form, "导出到XML文件", exported, Sub(f)
                                                  Dim d = CType(f, frmExportToXML)
                                                  ' Unchecks 数量 (index 1) so only 产品 is exported.
                                                  d.lstColumns.SetItemChecked(1, False)
                                                  d.Button3.PerformClick()
                                              End Sub)
        End Using
        Dim back As New System.Data.DataSet
        ' Read without schema mode, the exported file is inferred back as one column and three
        ' rows in table order.
        back.ReadXml(exported)
        Assert.Equal({"PD01", "PD02", "PD06"}, back.Tables("订单").Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("产品"))).ToArray())
        Assert.Equal(1, back.Tables("订单").Columns.Count)
    End Sub

    ''' <summary>
    ''' 从文本文件合并 of a comma-separated file that updates existing rows: the merge is refused with 无法合并, the screen stays with
    ''' its settings and the 订单 table as it was; the file is then written with the corrected lines and merged from the same screen.
    ''' </summary>
    Private Shared Sub MergeRefusedThenCorrected(ByVal form As MainForm, ByVal fileName As String, ByVal ParamArray corrected As String())
        ' stayed records that the refused merge neither closed the screen nor reset its Comma
        ' choice.
        Dim stayed = False
        Dim before As Object() = Nothing
        Dim messages = Drive(form, "从文本文件合并", fileName, Sub(f)
                                                           Dim d = CType(f, frmMergeFromText)
                                                           Dim closed = False
                                                           AddHandler d.FormClosed, Sub() closed = True
                                                           d.Comma.Checked = True
                                                           d.UpdateExistRow.Checked = True
                                                           d.Button1.PerformClick()
                                                           stayed = Not closed AndAlso d.Comma.Checked
                                                           ' Snapshot taken right after the refusal, before the
                                                           ' file is corrected.
                                                           before = GlobalProperties.Tables("订单").BaseTable.Rows.Cast(Of System.Data.DataRow).Select(Function(r) r("产品") & "=" & r("数量")).ToArray()
                                                           ' The file is rewritten under the same name, so the
                                                           ' second Button1 press reads the corrected lines
                                                           ' from the screen that is still open.
                                                           File.WriteAllLines(fileName, corrected)
                                                           d.Button1.PerformClick()
                                                       End Sub)
        Assert.True(stayed)
        ' Single: the refusal is the only message box, and the corrected merge reports none.
        Assert.Contains("无法合并", messages.Single())
        ' No line of the refused file was merged, not even the valid lines before the bad one.
        Assert.Equal({"PD01=3", "PD02=5"}, before)
    End Sub

    <Fact>
    Public Sub AMergeOfAValueThatDoesNotConvertIsRefusedWithNoRowMergedAndMergesOnceWhenCorrected()
        ' abc cannot convert to 数量's Integer type, while the lines before it are valid.
        Dim badFile = WriteFile("坏.csv", "产品,数量", "PD01,8", "Gear,4", "Screw,abc")
        Using form = OpenProject()
            MergeRefusedThenCorrected(form, badFile, "产品,数量", "PD01,8", "Gear,4", "Screw,6")
            ProjectFunction.SaveProject()
        End Using
        Dim saved As New System.Data.DataSet
        saved.ReadXml(IO.Path.Combine(_dir, "project.xml"), System.Data.XmlReadMode.ReadSchema)
        ' UpdateExistRow turns PD01 from 3 into 8, and Gear and Screw follow the existing rows.
        Assert.Equal({"PD01=8", "PD02=5", "Gear=4", "Screw=6"}, saved.Tables("订单").Rows.Cast(Of System.Data.DataRow).Select(Function(r) r("产品") & "=" & r("数量")).ToArray())
    End Sub

    <Fact>
    Public Sub AMergeRefusedForARepeatedValueOfANoRepeatsColumnLeavesTheTableAsItWasAndMergesOnceWhenCorrected()
        ' PD04,5 repeats PD02's 5 in the column made unique below, so the whole merge is refused
        ' although PD01,7 and PD03,8 are fine.
        Dim badFile = WriteFile("重复.csv", "产品,数量", "PD01,7", "PD03,8", "PD04,5")
        Using form = OpenProject()
            ' The table property dialog edits the column of the current cell, so 数量 is made
            ' current first.
            form.Grid.CurrentCell = form.Grid.Rows(0).Cells("数量")
            ' OnDialog answers the dialog that the ribbon click opens: Unique is set on 数量 and
            ' confirmed.
            Using DataCommandJobTests.OnDialog(Of frmDataTableProperty)(Sub(f)
                                                                          TableStructureJobTests.EditSetting(f.PropertyGrid2, "Unique", True)
                                                                          f.btnOK.PerformClick()
                                                                      End Sub)
                MainWindowTests.RibbonButton(form, "表属性").PerformClick()
            End Using
            ' Corrected to PD04,6: PD01 updates to 7 and PD03 and PD04 are added, with all
            ' quantities distinct.
            MergeRefusedThenCorrected(form, badFile, "产品,数量", "PD01,7", "PD03,8", "PD04,6")
            Assert.Equal({"PD01=7", "PD02=5", "PD03=8", "PD04=6"}, GlobalProperties.Tables("订单").BaseTable.Rows.Cast(Of System.Data.DataRow).Select(Function(r) r("产品") & "=" & r("数量")).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AnXmlFileWhoseTypedValueCannotBeReadIsReportedAndAnotherFileIsThenMergedOrImportedOrQuickImported()
        Dim ds As New System.Data.DataSet
        Dim restock = ds.Tables.Add("补货")
        restock.Columns.Add("产品", GetType(String))
        restock.Columns.Add("数量", GetType(Integer))
        restock.Rows.Add("PD06", 2)
        Dim xmlFile = IO.Path.Combine(_dir, "补货.xml")
        ds.WriteXml(xmlFile, System.Data.XmlWriteMode.WriteSchema)
        Dim good = File.ReadAllText(xmlFile)
        ' The schema types 数量 as Integer, so the value x makes reading the file fail.
        File.WriteAllText(xmlFile, good.Replace("<数量>2</数量>", "<数量>x</数量>"))
        Using form = OpenProject()
            Dim stayed = False
            ' After the failed read, the merge screen stays open with no data set loaded.
            Dim messages = Drive(form, "从XML文件合并", xmlFile, Sub(f) stayed = f.Visible AndAlso CType(f, frmMergeFromXML).DataSet Is Nothing)
            Assert.True(stayed)
            Assert.StartsWith("无法读取文件", messages.Single())
            ' The first read fails and reports; the good content is put back, and a second read on
            ' the same screen succeeds before importing.
            messages = Drive(form, "从XML文件导入", xmlFile, Sub(f)
                                                         Dim d = CType(f, frmImportFromXML)
                                                         d.Button1.PerformClick()
                                                         File.WriteAllText(xmlFile, good)
                                                         d.Button1.PerformClick()
                                                         d.Button3.PerformClick()
                                                     End Sub)
            Assert.StartsWith("无法读取文件", messages.Single())
            Assert.Equal(2, GlobalProperties.Tables("补货").BaseTable.Rows(0)("数量"))
            form.tabControl1.SelectedIndex = 0
            ' With the default selection, the file's only table 补货 merges PD06 into 订单.
            Drive(form, "从XML文件合并", xmlFile, Sub(f) CType(f, frmMergeFromXML).Button3.PerformClick())
            Assert.Equal(2, GlobalProperties.Tables("订单").BaseTable.Rows.Find("PD06")("数量"))
            File.WriteAllText(xmlFile, good.Replace("<数量>2</数量>", "<数量>x</数量>"))
            ' Table count before the failed quick import, which must add nothing.
            Dim tables = GlobalProperties.Tables.Count
            ' No acts are given, so after the message is recorded Drive closes the quick import
            ' screen.
            Assert.StartsWith("无法读取文件", Drive(form, "快速导入", xmlFile).Single())
            Assert.Equal(tables, GlobalProperties.Tables.Count)
            File.WriteAllText(xmlFile, good)
            Drive(form, "快速导入", xmlFile, Sub(f) CType(f, frmQuickImport).btnImport.PerformClick())
            ' The table that quick import brings in becomes current.
            Assert.Equal(2, GlobalProperties.CurrentTable.BaseTable.Rows(0)("数量"))
        End Using
    End Sub

    <Fact>
    Public Sub QuickExportWritesTheCheckedColumnsIntoAFileThatQuickImportBringsBackAsATable()
        Dim quick = IO.Path.Combine(_dir, "快速.xml")
        Using form = OpenProject()
            Drive(form, "快速导出", quick, Sub(f)
                                           Dim d = CType(f, frmQuickExport)
                                           d.txtTableName.Text = "订单备份"
                                           ' Item 1 is 数量, so the first export writes only 产品.
                                           d.lstCols.SetItemChecked(1, False)
                                           d.btnExport.PerformClick()
                                       End Sub)
            Drive(form, "快速导出", quick, Sub(f)
                                           Dim d = CType(f, frmQuickExport)
                                           ' The screen reopens with the previous table name and
                                           ' column choice.
                                           Assert.Equal("订单备份", d.txtTableName.Text)
                                           Assert.Equal({"产品"}, d.lstCols.CheckedItems.Cast(Of String).ToArray())
                                           d.txtTableName.Text = "全部"
                                           d.lstCols.SetItemChecked(1, True)
                                           ' Same file: the second table, 全部, goes in beside 订单备份,
                                           ' and quick import lists both.
                                           d.btnExport.PerformClick()
                                       End Sub)
            Drive(form, "快速导入", quick, Sub(f)
                                           Dim d = CType(f, frmQuickImport)
                                           Assert.Equal({"订单备份", "全部"}, d.lstTable.Items.Cast(Of String).ToArray())
                                           ' With no table picked, 订单备份, listed first, is the one
                                           ' imported.
                                           d.btnImport.PerformClick()
                                       End Sub)
            Dim imported = GlobalProperties.Tables("订单备份").BaseTable
            Assert.Same(GlobalProperties.Tables("订单备份"), GlobalProperties.CurrentTable)
            Assert.Equal(1, imported.Columns.Count)
            Assert.Equal({"PD01", "PD02"}, imported.Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("产品"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsExcelWritesTheCurrentTableToAnXlsxThatLoadsBackWithTheSameCells()
        Dim xlsx = IO.Path.Combine(_dir, "订单.xlsx")
        Using form = OpenProject()
            Dim messages = Drive(form, "另存为Excel文件", xlsx, Sub(f)
                                                               Dim d = CType(f, frmSaveAsExcel)
                                                               Assert.Equal("订单", d.txtName.Text)
                                                               ' A blank sheet name is refused with a message
                                                               ' mentioning 工作表名称, and the screen stays open for
                                                               ' the second try.
                                                               d.txtName.Text = " "
                                                               d.Button1.PerformClick()
                                                               d.txtName.Text = "订单表"
                                                               ' Row numbers add a first column whose caption cell
                                                               ' is empty.
                                                               d.chkIncludeRowNumber.Checked = True
                                                               d.Button1.PerformClick()
                                                           End Sub)
            Assert.Contains("工作表名称", Assert.Single(messages))
        End Using
        Dim book As New C1.C1Excel.C1XLBook()
        book.Load(xlsx)
        Dim sheet = book.Sheets("订单表")
        Assert.Equal({"", "产品", "数量"}, {sheet(0, 0).Text, sheet(0, 1).Text, sheet(0, 2).Text})
        Assert.Equal({"1", "PD01", "3"}, {sheet(1, 0).Text, sheet(1, 1).Text, sheet(1, 2).Text})
        Assert.Equal({"2", "PD02", "5"}, {sheet(2, 0).Text, sheet(2, 1).Text, sheet(2, 2).Text})
        ' The caption row plus the two data rows.
        Assert.Equal(3, sheet.Rows.Count)
    End Sub

    ''' <summary>
    ''' Expects a prompt with one text box; Single throws if it has none or several.
    ''' </summary>
    Private Shared Sub Answer(ByVal box As Form, ByVal text As String)
        box.Controls.OfType(Of TextBox).Single().Text = text
        box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    <Fact>
    Public Sub OuterDataSourcesAndQueriesAreNamedEditedAndKeptInTheProject()
        Const connection = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=销售.accdb"
        Using form = OpenProject()
            Dim messages = Drive(form, "外部数据源", Nothing,
                                 Sub(f)
                                     Dim d = CType(f, frmOuterDataSourceList)
                                     ' The first Add meets a name prompt and then the editor (acts
                                     ' 2 and 3); the second Add's prompt takes act 4.
                                     d.Add.PerformClick()
                                     d.Add.PerformClick()
                                     ' The second Add reused the name 销售 and was refused with a
                                     ' message naming it, so one source is listed.
                                     Assert.Equal(1, d.DataSourceList.Items.Count)
                                     Assert.True(d.MustReload)
                                 End Sub,
                                 Sub(box) Answer(box, "销售"),
                                 Sub(f)
                                     Dim d = CType(f, frmOutDataSourceEditor)
                                     ' OK with an empty connection string is refused with a
                                     ' message mentioning 连接字符串.
                                     d.btnOK.PerformClick()
                                     d.TextBox1.Text = connection
                                     d.btnOK.PerformClick()
                                 End Sub,
                                 Sub(box) Answer(box, "销售"))
            Assert.Equal(2, messages.Count)
            Assert.Contains("连接字符串", messages(0))
            Assert.Contains("销售", messages(1))

            messages = Drive(form, "查询", Nothing,
                             Sub(f)
                                 Dim d = CType(f, frmQueryList)
                                 ' The acts meet, in opening order, the query list, a name prompt,
                                 ' the query editor and a second name prompt.
                                 d.SelectString.PerformClick()
                                 d.lstTables.SelectedIndex = 0
                                 d.btnRename.PerformClick()
                             End Sub,
                             Sub(box) Answer(box, "月报"),
                             Sub(f)
                                 Dim d = CType(f, frmQueryEditor)
                                 d.txtSql.Text = "SELECT * FROM [订单]"
                                 ' The first OK, with no data source chosen, is refused; choosing
                                 ' index 0 (销售) lets the second through.
                                 d.btnOk.PerformClick()
                                 d.cmbDataSource.SelectedIndex = 0
                                 d.btnOk.PerformClick()
                             End Sub,
                             Sub(box) Answer(box, "月度报表"))
            Assert.Contains("数据源", Assert.Single(messages))
            ProjectFunction.SaveProject()
        End Using
        Dim saved As New System.Data.DataSet
        saved.ReadXml(IO.Path.Combine(_dir, "project.xml"), System.Data.XmlReadMode.ReadSchema)
        Assert.Equal({"销售", connection}, saved.Tables("DYNA_OuterDataSources").Rows(0).ItemArray.Cast(Of String).ToArray())
        ' The saved query row holds the name from the second prompt, its data source and the SQL.
        Assert.Equal({"月度报表", "销售", "SELECT * FROM [订单]"}, saved.Tables("DYNA_Queries").Rows(0).ItemArray.Cast(Of String).ToArray())
        ' SelectString brackets each column name and doubles a "]" inside one, so x]y becomes
        ' [x]]y] and a name with a space needs no other quoting.
        Assert.Equal("SELECT [单 价], [x]]y] FROM [订单]", ProjectFunction.SelectString("订单", {"单 价", "x]y"}))
    End Sub

    <Fact>
    Public Sub AMissingFileOrSeparatorIsReportedAndNothingIsImported()
        Dim tabFile = WriteFile("进货.txt", "产品" & vbTab & "数量", "PD03" & vbTab & "7")
        Using form = OpenProject()
            Dim messages = Drive(form, "从文本文件导入", tabFile, Sub(f)
                                                             Dim d = CType(f, frmImportFromText)
                                                             ' Button3 before any file is read gives 请先选择; Custom
                                                             ' with no separator text gives the 分隔符 message.
                                                             d.Button3.PerformClick()
                                                             d.Button1.PerformClick()
                                                             d.Custom.Checked = True
                                                             d.Button3.PerformClick()
                                                         End Sub)
            Assert.Equal(2, messages.Count)
            Assert.Contains("请先选择", messages(0))
            Assert.Contains("分隔符", messages(1))
            ' Still only 订单 and 产品.
            Assert.Equal(2, GlobalProperties.Tables.Count)
        End Using
    End Sub

    <Fact>
    Public Sub QuotedValuesLongSeparatorsAndTheCaptionRowAreRead()
        ' Quotes keep a separator inside a value, and a doubled quote becomes one quote.
        Assert.Equal({"a", "b,c", "说 ""好"""}, frmImportFromText.SplitLine("a,""b,c"",""说 """"好""""""", ","))
        ' A separator can be several characters long; a trailing one yields a last empty value.
        Assert.Equal({"a", "b", ""}, frmImportFromText.SplitLine("a||b||", "||"))
        ' With a caption row, the empty caption and the repeated 名称 become 第N列, and the 4-field
        ' line adds 第4列.
        Dim dt = frmImportFromText.ReadText(WriteFile("t.txt", "名称;;名称", "1;2;3;4", "", "5"), ";", True)
        Assert.Equal({"名称", "第2列", "第3列", "第4列"}, dt.Columns.Cast(Of System.Data.DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(2, dt.Rows.Count)
        Assert.True(IsDBNull(dt.Rows(1)(1)))
        ' Without a caption row every line, the first included, is data.
        Assert.Equal(3, frmImportFromText.ReadText(WriteFile("u.txt", "1;2", "3;4", "5;6"), ";", False).Rows.Count)
    End Sub

    ''' <summary>
    ''' The first array names the string columns; the later arrays are rows.
    ''' </summary>
    Private Shared Function Source(ByVal ParamArray rows As String()()) As System.Data.DataTable
        Dim dt As New System.Data.DataTable
        For Each name In rows(0)
            dt.Columns.Add(name, GetType(String))
        Next
        For Each r In rows.Skip(1)
            dt.Rows.Add(r)
        Next
        Return dt
    End Function

    <Fact>
    Public Sub MergedRowsUpdateOrSkipExistingKeysOrAllComeInWhenTheKeyIsIgnored()
        Dim bt As New System.Data.DataTable("订单")
        ' Incoming columns are matched against the caption 产品编号.
        bt.Columns.Add("产品", GetType(String)).Caption = "产品编号"
        bt.Columns.Add("数量", GetType(Integer))
        bt.PrimaryKey = {bt.Columns(0)}
        bt.Rows.Add("PD01", 3)
        Dim target As New Evvivia.DataTable With {.BaseTable = bt}
        Dim incoming = Source({"产品编号", "数量"}, {"PD01", "4"}, {"PD02", ""})

        ' With the second argument False an existing key is left alone: 0 rows are merged and PD01
        ' stays 3.
        Assert.Equal(0, target.Merge(Source({"产品编号", "数量"}, {"PD01", "9"}), False, False))
        Assert.Equal(3, bt.Rows.Find("PD01")("数量"))
        ' With it True both rows count: PD01 becomes 4 and PD02 is added, its empty string
        ' becoming DBNull in the Integer column.
        Assert.Equal(2, target.Merge(incoming, True, False))
        Assert.Equal(4, bt.Rows.Find("PD01")("数量"))
        Assert.True(IsDBNull(bt.Rows.Find("PD02")("数量")))
        ' 三 cannot convert to Integer, so Merge throws FormatException.
        Assert.Throws(Of FormatException)(Function() target.Merge(Source({"产品", "数量"}, {"PD03", "三"}), True, False))

        Dim numbered As New System.Data.DataTable("客户")
        ' AutoIncrement starts at 0, so 甲 takes 编号 0.
        numbered.Columns.Add("编号", GetType(Integer)).AutoIncrement = True
        numbered.Columns.Add("名称", GetType(String))
        numbered.PrimaryKey = {numbered.Columns(0)}
        numbered.Rows.Add(Nothing, "甲")
        Dim customers As New Evvivia.DataTable With {.BaseTable = numbered}
        ' The third argument True ignores the incoming key 0, which would clash with 甲; 乙 comes in
        ' and takes the next number, 1.
        customers.Merge(Source({"编号", "名称"}, {"0", "乙"}), True, True)
        Assert.Equal({"甲", "乙"}, numbered.Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("名称"))).ToArray())
        Assert.Equal(1, numbered.Rows(1)("编号"))
    End Sub

    <Theory>
    <InlineData(".xlsx")>
    <InlineData(".xls")>
    Public Sub ABookSavedToAFileLoadsBackWithItsCellsStylesAndLayout(ByVal extension As String)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
        Try
            Dim book As New C1.C1Excel.C1XLBook()
            Dim sheet = book.Sheets(0)
            sheet(0, 0).Value = "产品"
            sheet(0, 0).Style.FontBold = True
            sheet(1, 0).Value = "PD01"
            sheet(1, 1).Value = 3
            sheet(1, 2).Value = New Date(2026, 1, 2)
            ' Width is in the library's units; reloading may round it, so it is checked within
            ' 2000 to 2200.
            sheet.Columns(0).Width = 2100
            sheet.Rows.Frozen = 1
            book.Save(path)

            Dim loaded As New C1.C1Excel.C1XLBook()
            loaded.Load(path)
            Dim s = loaded.Sheets(0)
            Assert.Equal("产品", s(0, 0).Text)
            Assert.True(s(0, 0).Style.FontBold)
            Assert.Equal("PD01", s(1, 0).Value)
            ' Numbers load back as Double.
            Assert.Equal(3.0, s(1, 1).Value)
            Assert.Equal(New Date(2026, 1, 2), s(1, 2).Value)
            Assert.InRange(s.Columns(0).Width, 2000, 2200)
            Assert.Equal(1, s.Rows.Frozen)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ImportFromAnOuterSourceOpensWithNoConnectionYet()
        Using form = OpenProject()
            ' With no outer source connected, Button3 asks for a table to import.
            Dim messages = Drive(form, "从外部数据源导入", Nothing, Sub(f) CType(f, frmImport).Button3.PerformClick())
            Assert.Contains("请选择要导入的表", Assert.Single(messages))
        End Using
    End Sub

End Class
