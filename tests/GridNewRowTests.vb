Imports System.IO
Imports Evvivia

''' <summary>
''' Tests in the GlobalProperties collection run one at a time, because they share GlobalProperties'
''' static state.
''' </summary>
<Collection("GlobalProperties")>
Public Class GridNewRowTests

    <Fact>
    Public Sub RowsTypedIntoTheNewRowOfTheMainGridLandInTheTable()
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        ' The project sits in its own temp folder so the Finally can remove the folder whole.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "项目.xml")
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Try
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
            Using form As New MainForm()
                form.Show()
                Dim grid = form.Grid
                grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("产品")
                grid.BeginEdit(True)
                grid.EditingControl.Text = "PD03"
                ' EndEdit commits PD03 as a new row, and NewRowIndex then points at a fresh
                ' placeholder.
                grid.EndEdit()
                grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells("数量")
                grid.BeginEdit(True)
                grid.EditingControl.Text = "9"
                ' 9 is never ended with EndEdit; moving the current cell commits it as a row of
                ' its own.
                grid.CurrentCell = grid.Rows(0).Cells("产品")
                Dim rows = GlobalProperties.DataTables("订单").BaseTable.Rows.Cast(Of System.Data.DataRow)
                ' DBNull prints as empty, so the PD03 row has no quantity and the 9 row has no
                ' product.
                Assert.Equal({"PD01|3", "PD02|5", "PD03|", "|9"}, rows.Select(Function(r) r("产品").ToString() & "|" & r("数量").ToString()).ToArray())
            End Using
        Finally
            Directory.Delete(IO.Path.GetDirectoryName(path), True)
        End Try
    End Sub

End Class
