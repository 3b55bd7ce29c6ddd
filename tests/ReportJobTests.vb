Imports System.Drawing
Imports System.IO
Imports Evvivia

''' <summary>
''' Reports, printing, barcodes and the chart builder.
''' </summary>
<Collection("GlobalProperties")>
Public Class ReportJobTests

    ''' <summary>
    ''' Writes a project whose table 销售 holds a dozen rows (月份 1-12, 地区 A/B, 数量, 金额).
    ''' </summary>
    Private Shared Function WriteProject() As String
        ' Month m gets region A when m ≤ 6 and B otherwise, 数量 = m × 10 and 金额 = m × 2.5. Month 12
        ' therefore holds 数量 120 and 金额 30.0, the values the chart test checks.
        Dim ds As New System.Data.DataSet("Project")
        Dim t = ds.Tables.Add("销售")
        t.Columns.Add("月份", GetType(Integer))
        t.Columns.Add("地区", GetType(String))
        t.Columns.Add("数量", GetType(Integer))
        t.Columns.Add("金额", GetType(Double))
        For m = 1 To 12
            t.Rows.Add(m, If(m <= 6, "A", "B"), m * 10, m * 2.5)
        Next
        ' A GUID temp name keeps runs apart. The caller deletes the file.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Opens the project in the program's main window (its default instance, which the screens name)
    ''' and runs the test on it; drive, when given, runs from a timer while a screen is modal.
    ''' </summary>
    Private Shared Sub WithProject(ByVal path As String, ByVal test As Action(Of MainForm))
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        ' The My.Forms default instance is used rather than New MainForm.
        Dim main = Evvivia.My.MyProject.Forms.MainForm
        Try
            main.Show()
            test(main)
        Finally
            ' Disposing the default instance and setting it to Nothing makes the next access
            ' create a fresh form. Reinitialising with an empty list clears the project, so the
            ' next test starts from nothing.
            main.Dispose()
            Evvivia.My.MyProject.Forms.MainForm = Nothing
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
        End Try
    End Sub

    ''' <summary>
    ''' Clicks a ribbon button whose screen is modal, and drives the screen from a timer.
    ''' </summary>
    Private Shared Sub ClickModal(ByVal main As MainForm, ByVal caption As String, ByVal drive As Action(Of Form))
        ' ScreenWatchdog.Awaited is set to the caption plus "'s dialog" before the click that
        ' opens the dialog.
        ScreenWatchdog.Awaited = caption & "'s dialog"
        Dim failure As Exception = Nothing
        ' A Windows Forms timer ticks on the UI thread, so it still fires while PerformClick is
        ' blocked inside the modal dialog's message loop.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Ticks that come before the dialog opens find no modal form
                                   ' and return, then try again 200 ms later.
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal)
                                   If f Is Nothing Then Return
                                   ' Stopping before drive runs means only one tick drives a
                                   ' dialog, even if drive itself pumps messages.
                                   timer.Stop()
                                   Try
                                       drive(f)
                                   Catch ex As Exception
                                       failure = ex
                                   End Try
                                   ' Closing the dialog, unless drive already did, ends ShowDialog
                                   ' so that PerformClick can return.
                                   If f.Visible Then f.Close()
                               End Sub
        timer.Start()
        MainWindowTests.RibbonButton(main, caption).PerformClick()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Checks an item of a checked drop-down list as the user does: drops it down and checks the item.
    ''' </summary>
    Private Shared Sub CheckItem(ByVal list As CustomCheckedComboBox, ByVal index As Integer)
        list.OpenDropDown()
        ' The most recently listed C1 DropDownForm is taken as the one just opened. Its first
        ' control must be a CheckedListBox, or CType throws.
        Dim drop = Application.OpenForms.OfType(Of C1.Win.C1Input.DropDownForm)().Last()
        CType(drop.Controls(0), CheckedListBox).SetItemChecked(index, True)
        drop.Close()
    End Sub

    <Fact>
    Public Sub ChartBuilderBuildsXYAndY2SeriesFromTheCurrentTablesRows()
        Dim path = WriteProject()
        Try
            WithProject(path,
                Sub(main)
                    ClickModal(main, "图表",
                        Sub(form)
                            Dim f = CType(form, frmBuildChart)
                            ' lstX lists 销售's columns in schema order.
                            Assert.Equal({"月份", "地区", "数量", "金额"}, f.lstX.Items.Cast(Of String).ToArray())
                            f.lstX.SelectedItem = "月份"
                            ' Y gets item 2 (数量) and Y2 gets item 3 (金额).
                            CheckItem(f.lstY, 2)
                            CheckItem(f.lstY2, 3)
                            ' AxisYText must contain exactly one TextBox, tagged with the chosen Y
                            ' column. Single throws on zero or several.
                            Dim label = f.AxisYText.Controls.OfType(Of TextBox).Single()
                            Assert.Equal("数量", label.Tag)
                            ' Focusing the box, typing and then moving focus to HeaderText mimics
                            ' a user editing and leaving the field. The label 销量 asserted later
                            ' comes from this edit.
                            f.Activate()
                            label.Focus()
                            label.Text = "销量"
                            f.HeaderText.Focus()
                        End Sub)
                    ' Once the dialog closes, Group0 holds the Y series and Group1 the Y2 series.
                    ' For month 12, X(11) is 12 and Y(11) is 12 × 10 = 120, and the Y2 value is 12
                    ' × 2.5 = 30.0. Y2 keeps the column name as its label because only the Y label
                    ' was edited.
                    Dim y = main.Chart.ChartGroups.Group0.ChartData.SeriesList
                    Dim y2 = main.Chart.ChartGroups.Group1.ChartData.SeriesList
                    Assert.Equal(1, y.Count)
                    Assert.Equal("销量", y(0).Label)
                    Assert.Equal(12, y(0).X.Length)
                    Assert.Equal(12, y(0).X(11))
                    Assert.Equal(120, y(0).Y(11))
                    Assert.Equal(1, y2.Count)
                    Assert.Equal("金额", y2(0).Label)
                    Assert.Equal(30.0, y2(0).Y(11))
                End Sub)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub BarcodeDrawsTheBoundValueInTheSheetsKindAndZXingReadsItBack()
        ' The one-row table is bound to the control's Code property, so the drawn value comes from
        ' data binding rather than a direct assignment.
        Dim t As New System.Data.DataTable()
        t.Columns.Add("编号", GetType(String))
        t.Rows.Add("PD-0042")
        Using host As New Form With {.ClientSize = New Size(300, 300)}
            Dim bar = CType(FormFunctions.CreateControl(ControlTypeEnum.BarCode), CustomBarCode)
            Dim sheet = CType(FormFunctions.CreateSheet(ControlTypeEnum.BarCode), BarCodeProperty)
            ' The holder pairs the control with its sheet. Width and Height are then set through
            ' the sheet, not on the control.
            Dim holder As New ControlHolder(ControlTypeEnum.BarCode, bar, Nothing)
            sheet.Bind(holder)
            host.Controls.Add(holder)
            sheet.Width = 280
            sheet.Height = 260
            bar.DataBindings.Add("Code", t, "编号")
            host.Show()
            ' For each kind, the human-readable caption is set as well. The decoded text must
            ' still be the bound PD-0042, not the caption, and CodeType must read back the name
            ' that was set.
            For Each kind In {"QRCode", "Code128", "Code39", "DataMatrix"}
                sheet.CodeType = kind
                sheet.HumanReadableText = "编号 PD-0042"
                Using bmp As New Bitmap(bar.Width, bar.Height)
                    ' DrawToBitmap renders the control at its current size. TryHarder makes ZXing
                    ' search the image more thoroughly before giving up.
                    bar.DrawToBitmap(bmp, New Rectangle(0, 0, bar.Width, bar.Height))
                    Dim reader As New ZXing.BarcodeReader()
                    reader.Options.TryHarder = True
                    Dim result = reader.Decode(bmp)
                    Assert.NotNull(result)
                    Assert.Equal("PD-0042", result.Text)
                    Assert.Equal(kind, sheet.CodeType)
                End Using
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PrintWithoutAPrinterWritesTheCurrentTablesPagesToFile()
        Dim path = WriteProject()
        ' With no printer, the test expects the page image in the project file's folder, named
        ' after the current table.
        Dim page = IO.Path.Combine(IO.Path.GetDirectoryName(path), "销售.png")
        Try
            WithProject(path,
                Sub(main)
                    MainWindowTests.RibbonButton(main, "打印").PerformClick()
                    Using bmp As New Bitmap(page)
                        ' The portrait page is 827 wide by 1169 high. The landscape check below
                        ' expects the two sides swapped.
                        Assert.Equal(New Size(827, 1169), bmp.Size)
                        Dim inked = 0
                        ' Every second pixel is sampled across x 50–776 and y 50–400, which is 364
                        ' × 176 = 64,064 points. More than 200 points with red below 128 shows
                        ' that table content was drawn.
                        For y = 50 To 400 Step 2
                            For x = 50 To 777 Step 2
                                If bmp.GetPixel(x, y).R < 128 Then inked += 1
                            Next
                        Next
                        Assert.True(inked > 200)
                    End Using
                    ' The current table's PrintInfo is edited in place before a new PrintGrid
                    ' prints. Twelve rows must fit on the single page that Print reports.
                    Dim info = GlobalProperties.CurrentTable.PrintInfo
                    info.Landscape = True
                    info.FileName = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
                    Assert.Equal(1, New PrintGrid(GlobalProperties.CurrentTable).Print())
                    Using bmp As New Bitmap(info.FileName)
                        Assert.Equal(New Size(1169, 827), bmp.Size)
                    End Using
                    File.Delete(info.FileName)
                End Sub)
        Finally
            File.Delete(path)
            File.Delete(page)
        End Try
    End Sub

    ''' <summary>
    ''' Runs drive on the next modal window other than owner, from a timer, and closes that window.
    ''' </summary>
    Private Shared Sub OnNextModal(ByVal owner As Form, ByVal drive As Action(Of Form))
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' owner is excluded because the report screen is itself modal
                                   ' while this looks for the box that opens over it.
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x IsNot owner)
                                   If f Is Nothing Then Return
                                   ' Disposing the timer on the first match means it drives one
                                   ' window only.
                                   timer.Dispose()
                                   drive(f)
                                   If f.Visible Then f.Close()
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub ReportsAreAddedRenamedDeletedKeptWithTheProjectAndPreviewStopsAtTheRegistrationCheck()
        Dim path = WriteProject()
        Dim template = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        ' ChangeExtension keeps the GUID name and gives the target ".out.xlsx".
        Dim target = IO.Path.ChangeExtension(template, ".out.xlsx")
        Dim stopMessage As String = Nothing
        Try
            WithProject(path,
                Sub(main)
                    ClickModal(main, "Excel报表",
                        Sub(form)
                            Dim f = CType(form, frmExcelReport)
                            f.btnAdd.PerformClick()
                            f.btnAdd.PerformClick()
                            ' The list items are DataRowViews whose Name column holds the report
                            ' names. The report just added is selected, so the index is 1.
                            Assert.Equal({"报表1", "报表2"}, f.ListBox1.Items.Cast(Of System.Data.DataRowView).Select(Function(r) CStr(r("Name"))).ToArray())
                            Assert.Equal(1, f.ListBox1.SelectedIndex)
                            ' Deleting the selected 报表2 leaves one report. Selecting index 0 puts
                            ' 报表1's sheet into the PropertyGrid.
                            f.btnDelete.PerformClick()
                            f.ListBox1.SelectedIndex = 0
                            Dim sheet = CType(f.PropertyGrid1.SelectedObject, XLS.ReportProperty)
                            sheet.Template = template
                            sheet.FileName = target
                            ' The watcher must be armed before the click, because btnRename blocks
                            ' while its box is modal. The box's only TextBox gets 月报, and its
                            ' AcceptButton confirms the rename.
                            OnNextModal(f, Sub(box)
                                               box.Controls.OfType(Of TextBox).Single().Text = "月报"
                                               box.AcceptButton.PerformClick()
                                           End Sub)
                            f.btnRename.PerformClick()
                            ' The caption of the box that opens on preview is recorded. It must
                            ' read 报表, and no file may appear at target.
                            OnNextModal(f, Sub(box) stopMessage = box.Text)
                            f.btnPreview.PerformClick()
                            f.btnOk.PerformClick()
                        End Sub)
                    ' Saving writes the reports into the project file. The second WithProject
                    ' reloads that file and must find exactly 月报, with its template, target path
                    ' and table 销售.
                    ProjectFunction.SaveProject()
                End Sub)
            Assert.Equal("报表", stopMessage)
            Assert.False(File.Exists(target))
            WithProject(path,
                Sub(main)
                    Dim report = XLS.XLSFunctions.Reports("月报")
                    Assert.Equal(1, XLS.XLSFunctions.Reports.Count)
                    Assert.Equal(template, report.TempLate)
                    Assert.Equal(target, report.FileName)
                    Assert.Equal("销售", report.TableName)
                End Sub)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub RtfMergeFillsEachRowsFieldsKeepsTheFormattingAndPrintsAPagePerRow()
        Dim t As New System.Data.DataTable("Orders")
        t.Columns.Add("Region", GetType(String))
        t.Columns.Add("Qty", GetType(Integer))
        For i = 1 To 3
            t.Rows.Add("R" & i, i * 10)
        Next
        ' Mono's RichTextBox writes only ASCII back to RTF correctly, so the merged text here is ASCII.
        Dim printer As New RtfPrinter("{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 {\b [Region]} ordered [Qty] [Qty], \{Clerk\}\par}", t)
        printer.Values("Clerk") = "Zhang"
        Dim merged As New RichTextBox With {.Rtf = printer.Merge(t.Rows(1))}
        ' Row 1 is R2 with Qty 20. Both [Qty] occurrences are replaced, which gives "R2 ordered 20
        ' 20, Zhang".
        Assert.Equal("R2 ordered 20 20, Zhang", merged.Text.TrimEnd())
        ' Characters 0–1 ("R2") come from the bold group and must stay bold. The seven characters
        ' from index 3 ("ordered") must not.
        merged.Select(0, 2)
        Assert.True(merged.SelectionFont.Bold)
        merged.Select(3, 7)
        Assert.False(merged.SelectionFont.Bold)
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        ' One PNG is written per row. The first page goes to file itself, and the third page goes
        ' to the base name plus "-3.png".
        Dim last = IO.Path.ChangeExtension(file, Nothing) & "-3.png"
        Try
            Assert.Equal(3, printer.PrintMerged(file))
            Assert.True(IO.File.Exists(last))
            Using page As New Bitmap(file)
                ' Somewhere in the 300 × 30 block starting at (50, 50) there must be a pixel with
                ' red below 128, meaning first-page text was drawn.
                Assert.Contains(Enumerable.Range(50, 300).SelectMany(Function(x) Enumerable.Range(50, 30).Select(Function(y) page.GetPixel(x, y).R)), Function(r) r < 128)
            End Using
        Finally
            ' The wildcard on the GUID base name removes every page file, however many were
            ' written.
            For Each f In IO.Directory.GetFiles(IO.Path.GetDirectoryName(file), IO.Path.GetFileNameWithoutExtension(file) & "*.png")
                IO.File.Delete(f)
            Next
        End Try
    End Sub
End Class
