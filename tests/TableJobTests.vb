Imports System.IO
Imports System.Reflection
Imports Evvivia

' GlobalProperties and the main window are shared by the whole process: test classes that open projects must not run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class TableJobTests

    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        orders.Rows.Add("XPD01", 3)
        ' DBNull gives the one empty cell; its ToString is an empty string, which is what the
        ' filter and sort results below are compared with.
        orders.Rows.Add("A*B", DBNull.Value)
        orders.Rows.Add("PD01", 7)
        ' A fresh GUID name gives each call its own file, so runs never share or overwrite a
        ' project.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' WriteSchema keeps the column types in the file, so 数量 reads back as Integer rather than
        ' as text.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' Opens a project as the program does, puts the grid's current cell on (row, col) and runs the command.
    ''' Returns the visible values of the current column, in view order.
    ''' </summary>
    Private Shared Function RunOnCell(ByVal row As Integer, ByVal col As Integer, ByVal command As Action) As List(Of String)
        Dim path = WriteProject()
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Try
            Using form As New MainForm()
                form.Show()
                ' The grid indexer takes the column first, so RunOnCell(0, 1, …) lands on row 0 of
                ' column 1, which is 数量.
                form.Grid.CurrentCell = form.Grid(col, row)
                Dim t = GlobalProperties.CurrentTable
                ' The name is read before the command runs, so the values returned come from the
                ' column the command was started on.
                Dim name = t.CurrentColName
                command()
                ' Reads every row of the table's view after the command, so both what a filter
                ' hides and the order a sort gives show in the result.
                Return t.View.Cast(Of System.Data.DataRowView)().Select(Function(r) r(name).ToString()).ToList()
            End Using
        Finally
            ' Re-initialising with no paths leaves no project open in the process-wide state for
            ' the next test.
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
            File.Delete(path)
        End Try
    End Function

    <Fact>
    Public Sub SameValueAndNullFiltersAndSortWorkOnTheCurrentColumn()
        ' 数量 holds 3, 5, 3, empty, 7: both 3s go and the empty cell is not in the result either,
        ' leaving 5 and 7.
        Assert.Equal({"5", "7"}, RunOnCell(0, 1, AddressOf Syscmd.Filter.HideSameValues))
        Assert.Equal({"3", "3"}, RunOnCell(0, 1, AddressOf Syscmd.Filter.ShowRedundantValues))
        ' Null leaves the one empty cell and NotNull the other four rows; the ascending sort puts
        ' the empty cell first.
        Assert.Equal({""}, RunOnCell(0, 1, AddressOf Syscmd.Filter.Null))
        Assert.Equal(4, RunOnCell(0, 1, AddressOf Syscmd.Filter.NotNull).Count)
        Assert.Equal({"", "3", "3", "5", "7"}, RunOnCell(0, 1, AddressOf Syscmd.Sort.Ascending))
    End Sub

    <Fact>
    Public Sub DataTablesAreFoundByNameOrIndexAndAnUnknownNameIsNothing()
        Dim path = WriteProject()
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Try
            Using form As New MainForm()
                form.Show()
                ' Index 0 and the name 订单 reach the same object.
                Assert.Same(GlobalProperties.DataTables(0), GlobalProperties.DataTables("订单"))
                ' An unknown name gives Nothing from both DataTables and Tables rather than an
                ' exception.
                Assert.Null(GlobalProperties.DataTables("客户"))
                Assert.Null(GlobalProperties.Tables("客户"))
            End Using
        Finally
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
            File.Delete(path)
        End Try
    End Sub
End Class
