Imports System.IO
Imports Evvivia

<Collection("GlobalProperties")>
Public Class RibbonEventCodeTests

    <Fact>
    Public Sub TheDesignedRibbonsButtonAndContextCommandRunTheirClickCode()
        Dim folder = EventCodeJobTests.NewFolder()
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        Dim ribbon = ds.Tables.Add("DYNA_Ribbon")
        ribbon.Columns.Add("Name", GetType(String))
        ribbon.Columns.Add("Type", GetType(Integer))
        ribbon.Columns.Add("Parent", GetType(String))
        ribbon.Columns.Add("Pane", GetType(Integer))
        ribbon.Columns.Add("Sort", GetType(Integer))
        ribbon.Columns.Add("Text", GetType(String))
        ribbon.Columns.Add("Click", GetType(String))
        ribbon.Rows.Add("Ribbon", RibbonItemTypeEnum.Ribbon, Nothing, 0, 0)
        ribbon.Rows.Add("Tab1", RibbonItemTypeEnum.Tab, "Ribbon", RibbonPaneEnum.Left, 0, "销售")
        ribbon.Rows.Add("Group1", RibbonItemTypeEnum.Group, "Tab1", RibbonPaneEnum.Left, 0, "订单")
        ribbon.Rows.Add("Button1", RibbonItemTypeEnum.Button, "Group1", RibbonPaneEnum.Left, 0, "问好", "ApplicationTitle = ""你好""")
        ribbon.Rows.Add("ContextMenu1", RibbonItemTypeEnum.ContextMenu, "Ribbon", RibbonPaneEnum.Right, 0)
        ribbon.Rows.Add("Command1", RibbonItemTypeEnum.ContextCommand, "ContextMenu1", RibbonPaneEnum.Left, 0, "复制", "Vars(""命令"") = e.Command.Text")
        Dim path = IO.Path.Combine(folder, "orders.xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                MainWindowTests.RibbonButton(form, "问好").PerformClick()
                Assert.Equal("你好", form.Text)
                Dim menu = FriendProperties.C1ContextMenus("ContextMenu1")
                menu.Show(form, System.Drawing.Point.Empty)
                CType(menu.Items("Command1"), ToolStripMenuItem).PerformClick()
                Assert.Equal("复制", GlobalProperties.Vars("命令"))
            End Using
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
