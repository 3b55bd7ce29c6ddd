Imports System.IO
Imports Evvivia

''' <summary>
''' xUnit runs tests in the same named collection one after another, so these tests do not run
''' alongside other tests that use the shared GlobalProperties state such as Vars and the context
''' menus.
''' </summary>
<Collection("GlobalProperties")>
Public Class RibbonEventCodeTests

    ''' <summary>
    ''' A project whose designed ribbon has tab 销售 with Button1 (问好, the given Click code) and context menu ContextMenu1 with Command1.
    ''' </summary>
    Private Shared Function WriteProject(ByVal folder As String, ByVal click As String) As String
        ' The schema is written with the data so the typed Type, Pane and Sort columns load back
        ' as integers. Rows.Add fills columns in their declared order, so the Ribbon row leaves
        ' Text and Click empty. Parents are added before their children, and each child names its
        ' parent by Name.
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
        ribbon.Rows.Add("Button1", RibbonItemTypeEnum.Button, "Group1", RibbonPaneEnum.Left, 0, "问好", click)
        ribbon.Rows.Add("ContextMenu1", RibbonItemTypeEnum.ContextMenu, "Ribbon", RibbonPaneEnum.Right, 0)
        ' Command1's click code copies the clicked command's text into Vars, and the first test
        ' reads it back there to prove the context command ran.
        ribbon.Rows.Add("Command1", RibbonItemTypeEnum.ContextCommand, "ContextMenu1", RibbonPaneEnum.Left, 0, "复制", "Vars(""命令"") = e.Command.Text")
        Dim path = IO.Path.Combine(folder, "orders.xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    <Fact>
    Public Sub TheDesignedRibbonsButtonAndContextCommandRunTheirClickCode()
        Dim folder = EventCodeJobTests.NewFolder()
        ' The Click code sets ApplicationTitle, and the test expects that value to appear as the
        ' main form's caption.
        Dim path = WriteProject(folder, "ApplicationTitle = ""你好""")
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                MainWindowTests.RibbonButton(form, "问好").PerformClick()
                Assert.Equal("你好", form.Text)
                Dim menu = FriendProperties.C1ContextMenus("ContextMenu1")
                ' The menu is shown at the form's top-left corner before its item is clicked, so
                ' the command is clicked from an open menu.
                menu.Show(form, System.Drawing.Point.Empty)
                CType(menu.Items("Command1"), ToolStripMenuItem).PerformClick()
                Assert.Equal("复制", GlobalProperties.Vars("命令"))
            End Using
            ' messages collects the error reports passed to OpenMainForm, and neither click may
            ' produce one.
            Assert.Empty(messages)
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub ARuntimeErrorInAnElementsCodeNamesTheElementAndTheEvent()
        Dim folder = EventCodeJobTests.NewFolder()
        Dim path = WriteProject(folder, "Throw New InvalidOperationException(""坏了"")")
        Dim messages As New List(Of String)
        Try
            Using form = EventCodeJobTests.OpenMainForm(path, messages)
                MainWindowTests.RibbonButton(form, "问好").PerformClick()
                ' The report may come after PerformClick returns, so this loop pumps messages for
                ' at most 100 rounds of 50 ms, about five seconds, and stops as soon as one report
                ' has arrived.
                For i = 1 To 100
                    If messages.Count > 0 Then Exit For
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
            End Using
            ' Assert.Single requires exactly one report, and that report must name the element and
            ' event as Button1.Click followed by the exception's message.
            Assert.Contains("Button1.Click：坏了", Assert.Single(messages))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
