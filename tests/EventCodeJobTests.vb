Imports System.Drawing
Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class EventCodeJobTests

    ''' <summary>
    ''' A project with table 订单 (产品, 数量, 金额), the given event code in its settings and the given user functions.
    ''' </summary>
    Private Shared Function WriteProject(ByVal folder As String, ByVal events As Dictionary(Of String, String), Optional ByVal functions As Dictionary(Of String, String) = Nothing) As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Columns.Add("金额", GetType(Integer))
        orders.Rows.Add("PD01", 3, 0)
        orders.Rows.Add("PD02", -5, 0)
        Dim settings = ds.Tables.Add("DYNA_ProjectSettings")
        settings.Columns.Add("Name", GetType(String))
        settings.Columns.Add("Value", GetType(String))
        For Each pair In events
            settings.Rows.Add(pair.Key, pair.Value)
        Next
        If functions IsNot Nothing Then
            Dim f = ds.Tables.Add("DYNA_UserFunctions")
            f.Columns.Add("Name", GetType(String))
            f.Columns.Add("Code", GetType(String))
            For Each pair In functions
                f.Rows.Add(pair.Key, pair.Value)
            Next
        End If
        Dim path = IO.Path.Combine(folder, "orders.xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Opens the project in a new main window; message boxes shown meanwhile are closed and their texts collected.
    ''' </summary>
    Private Shared Function OpenMainForm(ByVal path As String, ByVal messages As List(Of String)) As MainForm
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms
                                            If Not TypeOf f Is MainForm Then
                                                messages.Add(String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Select(Function(fi) TryCast(fi.GetValue(f), String))))
                                                f.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            closer.Start()
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
            Dim form As New MainForm()
            form.Show()
            Return form
        End Using
    End Function

    Private Shared Function NewFolder() As String
        Return Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
    End Function

    ''' <summary>
    ''' Types value into the grid cell of the given row and column, as a user does.
    ''' </summary>
    Private Shared Sub EditCell(ByVal form As MainForm, ByVal row As Integer, ByVal column As String, ByVal value As String)
        form.Grid.CurrentCell = form.Grid.Rows(row).Cells(column)
        form.Grid.BeginEdit(True)
        form.Grid.EditingControl.Text = value
        form.Grid.EndEdit()
    End Sub

    ''' <summary>
    ''' Whether the drawn grid shows reddish pixels inside the given cell.
    ''' </summary>
    Private Shared Function CellHasRed(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As String) As Boolean
        Using bmp As New Bitmap(grid.Width, grid.Height)
            grid.DrawToBitmap(bmp, New Rectangle(0, 0, grid.Width, grid.Height))
            Dim r = grid.GetCellDisplayRectangle(grid.Columns(column).Index, row, False)
            For x = r.Left To r.Right - 1
                For y = r.Top To r.Bottom - 1
                    Dim c = bmp.GetPixel(x, y)
                    If c.R > 150 AndAlso c.G < 100 AndAlso c.B < 100 Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    <Fact>
    Public Sub EventCodeSetsTheTitleFillsAColumnOnEditAndColoursNegativeCells()
        Dim folder = NewFolder()
        Dim path = WriteProject(folder, New Dictionary(Of String, String) From {
            {"AfterOpenProject", "ApplicationTitle = ""订单管理"""},
            {"DataColChanged", "If e.Col.Name = ""数量"" Then" & vbCrLf & "    e.Row(""金额"") = e.Row(""数量"") * 2" & vbCrLf & "End If"},
            {"DrawCell", "If e.Col IsNot Nothing AndAlso e.Col.Name = ""数量"" AndAlso e.Row(""数量"") < 0 Then e.Style.ForeColor = Color.Red"}})
        Dim messages As New List(Of String)
        Try
            Using form = OpenMainForm(path, messages)
                Assert.Equal("订单管理", form.Text)
                EditCell(form, 0, "数量", "4")
                Assert.Equal(8, GlobalProperties.DataTables("订单").BaseTable.Rows(0)("金额"))
                Assert.True(CellHasRed(form.Grid, 1, "数量"))
                Assert.False(CellHasRed(form.Grid, 0, "数量"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
