Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class ImportExportJobTests

    Private ReadOnly _dir As String = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' A project of two tables: 订单 (key 产品) and 产品.
    ''' </summary>
    Private Function OpenProject() As MainForm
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
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    Private Function WriteFile(ByVal name As String, ByVal ParamArray lines As String()) As String
        Dim path = IO.Path.Combine(_dir, name)
        File.WriteAllLines(path, lines)
        Return path
    End Function

    Private Shared Function AllControls(ByVal c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Clicks the ribbon button; while its screen is open, answers a file dialog with fileName, closes
    ''' message boxes (their text is returned), runs act once on the screen and closes it if it stays open.
    ''' </summary>
    Private Shared Function Drive(ByVal form As MainForm, ByVal caption As String, ByVal fileName As String, ByVal act As Action(Of Form)) As List(Of String)
        Dim messages As New List(Of String)
        Dim acted As Form = Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       Dim forms = Application.OpenForms.Cast(Of Form).Where(Function(f) Not TypeOf f Is MainForm).ToArray()
                                       If forms.Length = 0 Then Exit Sub
                                       Dim top = forms.Last()
                                       Dim typeName = top.GetType().FullName
                                       If typeName.Contains("DialogForm") Then
                                           Dim controls = AllControls(top)
                                           controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = fileName
                                           controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                       ElseIf typeName.Contains("MessageBox") Then
                                           messages.Add(String.Join(" ", top.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Select(Function(fi) TryCast(fi.GetValue(top), String))))
                                           top.Close()
                                       ElseIf acted Is Nothing Then
                                           acted = top
                                           top.BeginInvoke(act, top)
                                       Else
                                           top.Close()
                                       End If
                                   End Sub
            timer.Start()
            MainWindowTests.RibbonButton(form, caption).PerformClick()
        End Using
        Return messages
    End Function

    <Fact>
    Public Sub TextFilesAreImportedAsTablesMergedIntoTheCurrentTableAndTheTableExported()
        Dim tabFile = WriteFile("进货.txt", "产品" & vbTab & "数量", "PD03" & vbTab & "7", "PD04" & vbTab & "9")
        Dim commaFile = WriteFile("补货.csv", "产品,数量", "PD01,4", "PD05,1")
        Dim exported = IO.Path.Combine(_dir, "订单.csv")
        Using form = OpenProject()
            Drive(form, "从文本文件导入", tabFile, Sub(f)
                Dim d = CType(f, frmImportFromText)
                d.Button1.PerformClick()
                d.Button3.PerformClick()
            End Sub)
            Drive(form, "从文本文件导入", commaFile, Sub(f)
                                                     Dim d = CType(f, frmImportFromText)
                                                     d.Button1.PerformClick()
                                                     d.Comma.Checked = True
                                                     Assert.Equal(2, CType(d.Grid.DataSource, System.Data.DataTable).Rows.Count)
                                                     d.Button3.PerformClick()
                                                 End Sub)
            Assert.Equal({"订单", "产品", "进货", "补货"}, form.tabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
            Assert.Same(GlobalProperties.Tables("补货"), GlobalProperties.CurrentTable)
            Assert.Equal("PD05", GlobalProperties.Tables("补货").BaseTable.Rows(1)("产品"))
            Assert.Equal(2, GlobalProperties.Tables("进货").BaseTable.Rows.Count)

            form.tabControl1.SelectedIndex = 0
            Drive(form, "从文本文件合并", commaFile, Sub(f)
                Dim d = CType(f, frmMergeFromText)
                d.Comma.Checked = True
                d.Button1.PerformClick()
            End Sub)
            Dim orders = GlobalProperties.Tables("订单").BaseTable
            Assert.Equal(3, orders.Rows.Count)
            Assert.Equal(4, orders.Rows.Find("PD01")("数量"))
            Assert.Equal(1, orders.Rows.Find("PD05")("数量"))

            Drive(form, "导出到文本文件", exported, Sub(f)
                Dim d = CType(f, frmExportToText)
                d.Comma.Checked = True
                d.Button3.PerformClick()
            End Sub)
            Assert.Equal({"产品,数量", "PD01,4", "PD02,5", "PD05,1"}, File.ReadAllLines(exported))

            ProjectFunction.SaveProject()
        End Using
        Dim saved As New System.Data.DataSet
        saved.ReadXml(IO.Path.Combine(_dir, "project.xml"), System.Data.XmlReadMode.ReadSchema)
        Assert.Equal(2, saved.Tables("进货").Rows.Count)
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
            sheet.Columns(0).Width = 2100
            sheet.Rows.Frozen = 1
            book.Save(path)

            Dim loaded As New C1.C1Excel.C1XLBook()
            loaded.Load(path)
            Dim s = loaded.Sheets(0)
            Assert.Equal("产品", s(0, 0).Text)
            Assert.True(s(0, 0).Style.FontBold)
            Assert.Equal("PD01", s(1, 0).Value)
            Assert.Equal(3.0, s(1, 1).Value)
            Assert.Equal(New Date(2026, 1, 2), s(1, 2).Value)
            Assert.InRange(s.Columns(0).Width, 2000, 2200)
            Assert.Equal(1, s.Rows.Frozen)
        Finally
            File.Delete(path)
        End Try
    End Sub

End Class
