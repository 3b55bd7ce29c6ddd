Imports System.IO
Imports Evvivia

''' <summary>
''' Designed windows at run time: a window designed in the form designer runs from the 设计 tab (运行)
''' and through GlobalProperties.Forms, its controls bound to its table's current row.
''' </summary>
<Collection("GlobalProperties")>
Public Class RunWindowJobTests

    ''' <summary>
    ''' A project with a table 订单 and one window design of the given settings holding bound controls.
    ''' </summary>
    Private Shared Function WriteProject(ByVal name As String, ByVal settings As String) As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("日期", GetType(Date))
        orders.Columns.Add("类别", GetType(String))
        orders.Columns.Add("标签", GetType(String))
        orders.Rows.Add("PD01", #1/2/2026#, "食品", "甲")
        orders.Rows.Add("PD02", #3/4/2026#, "饮料", "乙,丙")
        Dim forms = ds.Tables.Add("DYNA_Forms")
        For Each c In {"Name", "TableName", "Settings"}
            forms.Columns.Add(c, GetType(String))
        Next
        forms.Rows.Add(name, "订单", settings)
        Dim controls = ds.Tables.Add("DYNA_FormControls")
        For Each c In {"Form", "Name", "Parent", "ControlType", "Bounds", "Settings"}
            controls.Columns.Add(c, GetType(String))
        Next
        controls.Rows.Add(name, "TextBox1", "", CInt(ControlTypeEnum.TextBox).ToString, "10,40,120,21", "BindingField=" & Uri.EscapeDataString("产品") & vbLf)
        controls.Rows.Add(name, "DateTimePicker1", "", CInt(ControlTypeEnum.DateTimePicker).ToString, "10,70,120,21", "BindingField=" & Uri.EscapeDataString("日期") & vbLf)
        controls.Rows.Add(name, "ComboBox1", "", CInt(ControlTypeEnum.ComboBox).ToString, "10,100,120,21", "BindingField=" & Uri.EscapeDataString("类别") & vbLf)
        controls.Rows.Add(name, "CheckedComboBox1", "", CInt(ControlTypeEnum.CheckedComboBox).ToString, "10,130,120,21", "BindingField=" & Uri.EscapeDataString("标签") & vbLf)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    Private Shared Function OpenMainForm(ByVal path As String) As MainForm
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim form As New MainForm()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' The button of the 设计 tab's 运行 group with this caption.
    ''' </summary>
    Private Shared Function RunButton(ByVal form As MainForm, ByVal text As String) As ToolStripItem
        Dim tab = form.Ribbon.Ribbon.Tabs.Cast(Of C1.Win.C1Ribbon.RibbonTab).First(Function(t) t.Text = "设计")
        Dim group = tab.Groups.Cast(Of C1.Win.C1Ribbon.RibbonGroup).First(Function(g) g.Text = "运行")
        Return group.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = text)
    End Function

    <Fact>
    Public Sub ARunWindowShowsTheCurrentRowFollowsTheGridAndWritesEditsIntoTheTable()
        Dim path = WriteProject("订单窗口", "")
        Try
            Using form = OpenMainForm(path)
                RunButton(form, "订单窗口").PerformClick()
                Dim w = GlobalProperties.Forms("订单窗口")
                Assert.True(w.Opened)
                Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "订单窗口")
                Dim text = CType(w.Controls("TextBox1"), CustomTextBox)
                Dim d = CType(w.Controls("DateTimePicker1"), CustomDateTimePicker)
                Assert.Equal("PD01", text.Text)
                Assert.Equal(#1/2/2026#, CType(d, C1.Win.C1Input.C1DateEdit).Value)
                Assert.Equal("食品", w.Controls("ComboBox1").Text)
                Assert.Equal("甲", w.Controls("CheckedComboBox1").Text)

                form.Grid.CurrentCell = form.Grid.Rows(1).Cells(0)
                Assert.Equal("PD02", text.Text)
                Assert.Equal("乙,丙", w.Controls("CheckedComboBox1").Text)

                text.Text = "PD09"
                Dim table = GlobalProperties.Tables("订单").BaseTable
                Assert.Equal("PD09", table.Rows(1)("产品"))
                Assert.Equal("PD01", table.Rows(0)("产品"))
                w.Close()
                Assert.False(w.Opened)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ADockedWindowShowsInItsDockAreaAndAModalOneAsADialog()
        Dim path = WriteProject("停靠窗口", "FormStyle=" & Uri.EscapeDataString("停靠") & vbLf & "DockArea=Left" & vbLf)
        Try
            Using form = OpenMainForm(path)
                Dim w = GlobalProperties.Forms("停靠窗口")
                w.Show()
                Dim page = CType(form.tabControl1.TabPages(0), C1MainTablePage)
                Assert.True(page.HasLeftDockArea)
                Assert.True(page.LeftDockArea.Visible)
                Assert.Same(page.LeftDockArea, w.Pane.Parent)
                Assert.Equal("PD01", w.Controls("TextBox1").Text)
                w.Close()
                Assert.False(page.LeftDockArea.Visible)
            End Using
        Finally
            File.Delete(path)
        End Try
        path = WriteProject("对话框", "FormStyle=" & Uri.EscapeDataString("模式") & vbLf & "Text=" & Uri.EscapeDataString("订单") & vbLf)
        Try
            Using form = OpenMainForm(path)
                Dim shown As String = Nothing
                Using closer As New Timer With {.Interval = 100}
                    AddHandler closer.Tick, Sub()
                                                Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                                If dialog Is Nothing Then Return
                                                closer.Stop()
                                                shown = dialog.Text & ":" & dialog.Controls.Find("TextBox1", True)(0).Text
                                                dialog.Close()
                                            End Sub
                    closer.Start()
                    GlobalProperties.Forms("对话框").Show()
                End Using
                Assert.Equal("订单:PD01", shown)
                Assert.False(GlobalProperties.Forms("对话框").Opened)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
