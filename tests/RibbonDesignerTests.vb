Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO
Imports Evvivia

''' <summary>
''' Putting the class in the xUnit collection named GlobalProperties keeps its tests from running in
''' parallel with other classes in that collection. These tests open forms and read shared state
''' such as GlobalProperties, FriendProperties and the static Failure field.
''' </summary>
<Collection("GlobalProperties")>
Public Class RibbonDesignerTests

    ''' <summary>
    ''' Writes a DataSet named Project, holding one table with one string column, to a fresh temp
    ''' file and returns its path; each caller deletes that file in its Finally block.
    ''' </summary>
    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        ' The "N" format gives the Guid as 32 hex digits without hyphens, so each call gets a file
        ' name of its own.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' WriteSchema stores the table and column definitions with the data, so the empty table
        ' and its String column come back when the project is opened.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>The property grid's context for one property of a sheet.</summary>
    Private Class Context
        Implements ITypeDescriptorContext
        ''' <summary>
        ''' Both fields are set once in the constructor; the descriptor is looked up by name on the
        ''' sheet's runtime properties.
        ''' </summary>
        Private ReadOnly _sheet As Object, _pd As PropertyDescriptor
        Public Sub New(ByVal sheet As Object, ByVal name As String)
            _sheet = sheet
            ' The indexer returns Nothing for an unknown name, and EditItems then fails when it
            ' asks that descriptor for its editor.
            _pd = TypeDescriptor.GetProperties(sheet)(name)
        End Sub
        ''' <summary>
        ''' Never assigned, so it always returns Nothing.
        ''' </summary>
        Public ReadOnly Property Container As IContainer Implements ITypeDescriptorContext.Container
        Public ReadOnly Property Instance As Object Implements ITypeDescriptorContext.Instance
            Get
                Return _sheet
            End Get
        End Property
        Public ReadOnly Property PropertyDescriptor As PropertyDescriptor Implements ITypeDescriptorContext.PropertyDescriptor
            Get
                Return _pd
            End Get
        End Property
        Public Sub OnComponentChanged() Implements ITypeDescriptorContext.OnComponentChanged
        End Sub
        ''' <summary>
        ''' Returning True lets an editor go ahead with each change it asks about;
        ''' OnComponentChanged above ignores the notification.
        ''' </summary>
        Public Function OnComponentChanging() As Boolean Implements ITypeDescriptorContext.OnComponentChanging
            Return True
        End Function
        ''' <summary>
        ''' Every service request gets Nothing, so an editor driven through this context runs
        ''' without any host services.
        ''' </summary>
        Public Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            Return Nothing
        End Function
    End Class

    ''' <summary>Opens the collection of a sheet's property the way the property grid does: through its editor's EditValue.</summary>
    Private Shared Sub EditItems(ByVal sheet As Object, ByVal name As String)
        Dim context As New Context(sheet, name)
        ' GetEditor returns the UITypeEditor that the property declares; the CType turns the
        ' Object into UITypeEditor so EditValue can be called on it.
        Dim editor = CType(context.PropertyDescriptor.GetEditor(GetType(UITypeEditor)), UITypeEditor)
        ' The context is passed both as the ITypeDescriptorContext and as the IServiceProvider.
        ' The value EditValue returns is dropped, so the results must show up in the design
        ' through the editor itself.
        editor.EditValue(context, context, context.PropertyDescriptor.GetValue(sheet))
    End Sub

    ''' <summary>
    ''' Returns the last form of type T in Application.OpenForms, or Nothing when none is open; the
    ''' steps use it to find the most recently opened editor.
    ''' </summary>
    Private Shared Function Top(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault()
    End Function

    ''' <summary>Adds an item of the kind through the collection editor's add menu.</summary>
    Private Shared Sub Add(ByVal editor As frmRibbonCollectionEditor, ByVal kind As RibbonItemTypeEnum)
        ' This click is followed by a click on an item of ContextMenuStrip1, which holds one entry
        ' per kind the editor offers.
        editor.btnAddItem.PerformClick()
        ' Each menu item is matched on its Tag, a boxed RibbonItemTypeEnum. Single throws if no
        ' item or more than one item has that kind, and that exception fails the step.
        editor.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Single(Function(i) kind.Equals(i.Tag)).PerformClick()
        editor.ContextMenuStrip1.Close()
    End Sub

    ''' <summary>
    ''' Runs the steps in order, each from its own timer (a timer does not tick again while its handler runs). A step that
    ''' finds its dialog not open yet returns False at once and runs again; a step may open a modal dialog, which the next
    ''' steps drive. A step that throws, or waits over 10 s for its window, is kept in Failure and the dialogs are closed.
    ''' </summary>
    Private Shared Sub Steps(ByVal ParamArray actions As Func(Of Boolean)())
        ' Clears any exception left by an earlier test, because RunFrom stops at once while
        ' Failure is set.
        Failure = Nothing
        ' Step 0 gets the current time as the start of its 10-second wait.
        RunFrom(actions, 0, Date.Now)
    End Sub

    ''' <summary>
    ''' Holds the first exception raised by a step. The tests check it with Assert.Null after the
    ''' designer closes.
    ''' </summary>
    Private Shared Failure As Exception

    ''' <summary>
    ''' Arms a 50 ms timer for step k and returns it. The tick handler stops that timer and arms
    ''' step k + 1 before it runs step k. If step k opens a modal dialog, the next step's timer
    ''' still ticks inside that dialog's message loop, so the following step can drive the dialog
    ''' while step k is blocked in its call.
    ''' </summary>
    Private Shared Function RunFrom(ByVal actions As Func(Of Boolean)(), ByVal k As Integer, ByVal since As Date) As Timer
        ' Past the last step, or once a failure is recorded, no timer is armed and Nothing is
        ' returned, so the chain ends.
        If k >= actions.Length OrElse Failure IsNot Nothing Then Return Nothing
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   ' The next step is armed before this one runs, and its wait is
                                   ' counted from now.
                                   Dim following = RunFrom(actions, k + 1, Date.Now)
                                   Try
                                       ' On success the next step's timer is left running, and
                                       ' this step is not tried again.
                                       If actions(k)() Then Return
                                       ' The wait is counted from since, which stays the same
                                       ' across retries. A step that keeps returning False
                                       ' therefore fails 10 s after it was first armed, not 10 s
                                       ' after its last try.
                                       If Date.Now > since.AddSeconds(10) Then Throw New TimeoutException("step " & k & ": its window did not open")
                                   Catch ex As Exception
                                       ' If(Failure, ex) keeps the first exception, so an error
                                       ' raised later by a step nested in a closing dialog does
                                       ' not replace the first one.
                                       Failure = If(Failure, ex)
                                       ' Every open form except the MainForm is closed, newest
                                       ' first. ToList takes a copy first because closing a form
                                       ' changes Application.OpenForms. Closing the dialogs lets
                                       ' each blocked EditValue or button click return.
                                       For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is MainForm).Reverse.ToList
                                           f.Close()
                                       Next
                                   End Try
                                   ' The step did not finish, so the step armed ahead of it is
                                   ' stopped to keep the order.
                                   If following IsNot Nothing Then following.Stop()
                                   ' Tries step k again with its original since. After a failure,
                                   ' this call returns Nothing at once.
                                   RunFrom(actions, k, since)
                               End Sub
        timer.Start()
        ' The caller's tick uses this timer to stop this step if its own step has to retry.
        Return timer
    End Function

    ''' <summary>Selects the event in the events grid and types its code in txtCode.</summary>
    Private Shared Sub TypeCode(ByVal grid As PropertyGrid, ByVal code As TextBoxBase, ByVal name As String, ByVal text As String)
        ' The event is selected before the text is set, so the text is written while that event is
        ' the grid's current item.
        grid.SelectedGridItem = EventCodeJobTests.FindItem(grid, name)
        code.Text = text
    End Sub

    ''' <summary>Sets the property as the grid's text box does when the user types a value and presses Return.</summary>
    Private Shared Sub SetInGrid(ByVal grid As PropertyGrid, ByVal name As String, ByVal value As Object)
        Dim item = EventCodeJobTests.FindItem(grid, name)
        ' GetMethod looks up SetValue by name on the runtime type of the grid item. The call
        ' passes the value and Nothing for that method's two parameters, which goes through the
        ' grid's own path for committing a typed value.
        item.GetType.GetMethod("SetValue").Invoke(item, {value, Nothing})
    End Sub

    ''' <summary>Clicks into the code box and presses Return: the key must go to the box, not to the form's AcceptButton.</summary>
    Private Shared Sub PressReturn(ByVal code As RichTextBox)
        ' Focus returns False when the box cannot take focus, for example while it is hidden or
        ' disabled.
        Assert.True(code.Focus(), "the code box takes no input")
        ' &H100 is WM_KEYDOWN; wParam carries the Return key, and lParam is zero.
        Dim key = Message.Create(code.Handle, &H100, New IntPtr(Keys.Return), IntPtr.Zero)
        ' PreProcessMessage returns True when the form consumes the key first, as happens when an
        ' AcceptButton takes Return. False means the key goes on to the box. The key is only run
        ' through this check and is never delivered, so the box's text is left unchanged.
        Assert.False(code.PreProcessMessage(key))
    End Sub

    ''' <summary>Closes the open message box; False while there is none.</summary>
    Private Shared Function CloseMessage() As Boolean
        ' The newest open form is treated as the message box only when its type comes from the
        ' System.Windows.Forms namespace. Any other form makes the step return False so it runs
        ' again.
        Dim box = Top(Of Form)()
        If box.GetType.Namespace <> "System.Windows.Forms" Then Return False
        box.Close()
        Return True
    End Function

    Private Shared Function Designer() As frmRibbonDesigner
        ' Returns Nothing until the designer form is open. The first step of each UI test waits on
        ' that.
        Return frmRibbonDesigner.Designer
    End Function

    Private Shared Function SelectNode(ByVal name As String) As Object
        ' Nodes.Find matches on node Name at any depth, and (0) takes the first match, so an
        ' unknown name throws. The designer's PropertyGrid1 is read right after the selection and
        ' returns the sheet for that node.
        Designer.TreeView1.SelectedNode = Designer.TreeView1.Nodes.Find(name, True)(0)
        Return Designer.PropertyGrid1.SelectedObject
    End Function

    <Fact>
    Public Sub ATabWithAGroupOfAButtonAMenuButtonAndACheckBoxIsDesignedAndShowsWhenTheProjectOpensAgain()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim menuItems As Integer
                ' The steps walk down the nested collection editors: tabs, then groups of Tab1,
                ' then items of Group1, then items of MenuButton1. After that they close the
                ' editors with OK, innermost first. Each step waits by checking the title of the
                ' newest editor.
                Steps(Function()
                                If Designer() Is Nothing Then Return False
                                EditItems(SelectNode("Tabs"), "Tabs")
                                Return True
                            End Function,
                            Function()
                                Dim tabs = Top(Of frmRibbonCollectionEditor)()
                                If tabs Is Nothing Then Return False
                                Add(tabs, RibbonItemTypeEnum.Tab)
                                ' Opens a modal editor for the new tab's Items, so this call stays
                                ' blocked until a later step presses OK in that editor.
                                EditItems(tabs.PropertyGrid1.SelectedObject, "Items")
                                Return True
                            End Function,
                            Function()
                                Dim groups = Top(Of frmRibbonCollectionEditor)()
                                ' Until the groups editor opens, the newest editor is still the
                                ' Ribbon-level one, and this step retries.
                                If groups.Text.StartsWith("Ribbon") Then Return False
                                Add(groups, RibbonItemTypeEnum.Group)
                                EditItems(groups.PropertyGrid1.SelectedObject, "Items")
                                Return True
                            End Function,
                            Function()
                                Dim items = Top(Of frmRibbonCollectionEditor)()
                                If Not items.Text.StartsWith("Group1") Then Return False
                                Add(items, RibbonItemTypeEnum.Button)
                                Add(items, RibbonItemTypeEnum.CheckBox)
                                Add(items, RibbonItemTypeEnum.MenuButton)
                                ' MenuButton1, the last item added, is the one selected. Moving it
                                ' up one place puts it before CheckBox1, which gives the order
                                ' Button1, MenuButton1, CheckBox1 checked after reopening.
                                items.btnMoveUp.PerformClick()
                                EditItems(items.PropertyGrid1.SelectedObject, "Items")
                                Return True
                            End Function,
                            Function()
                                Dim menu = Top(Of frmRibbonCollectionEditor)()
                                If Not menu.Text.StartsWith("MenuButton1") Then Return False
                                ' Button1 already exists in the group, so these two become Button2
                                ' and Button3, the names checked on the drop-down later.
                                Add(menu, RibbonItemTypeEnum.Button)
                                Add(menu, RibbonItemTypeEnum.Button)
                                ' The count is read while the editor is still open; OK closes it.
                                menuItems = menu.ItemList.Items.Count
                                menu.btnOK.PerformClick()
                                Return True
                            End Function,
                            Function()
                                Dim items = Top(Of frmRibbonCollectionEditor)()
                                If Not items.Text.StartsWith("Group1") Then Return False
                                items.btnOK.PerformClick()
                                Return True
                            End Function,
                            Function()
                                Dim groups = Top(Of frmRibbonCollectionEditor)()
                                If Not groups.Text.StartsWith("Tab1") Then Return False
                                groups.btnOK.PerformClick()
                                Return True
                            End Function,
                            Function()
                                Dim tabs = Top(Of frmRibbonCollectionEditor)()
                                If Not tabs.Text.StartsWith("Ribbon") Then Return False
                                tabs.btnOK.PerformClick()
                                Return True
                            End Function,
                            Function()
                                ' Goes on only once every collection editor has closed, which
                                ' means the design is back in the designer's tree.
                                If Top(Of frmRibbonCollectionEditor)() IsNot Nothing Then Return False
                                SelectNode("Button1")
                                TypeCode(Designer.PropertyGrid2, Designer.txtCode, "Click", "MessageBox.Show(""你好"")")
                                Designer.btnOK.PerformClick()
                                Return True
                            End Function)
                ' The steps armed above run from timer ticks while the dialog opened by this click
                ' is open. The assertions after it rely on this call returning only once the last
                ' step has closed the designer.
                MainWindowTests.RibbonButton(form, "功能区设计").PerformClick()
                Assert.Equal(2, menuItems)
                Assert.NotNull(GlobalProperties.RibbonTabs("Tab1"))
                ' Saves the design into the project file, so the second OpenMainForm reads it back
                ' from disk.
                ProjectFunction.SaveProject()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                Dim tab = CType(GlobalProperties.RibbonTabs("Tab1"), C1.Win.C1Ribbon.RibbonTab)
                Assert.Equal("Tab1", tab.Text)
                ' The lowercase key finds Group1, so the test expects lookups by name here to
                ' ignore case.
                Dim group = CType(tab.Groups("group1"), C1.Win.C1Ribbon.RibbonGroup)
                Assert.Same(group.Items(2), group.Items("CheckBox1"))
                Assert.Equal({"Button1", "MenuButton1", "CheckBox1"}, group.Items.Select(Function(i) i.Name))
                Assert.True(CType(group.Items(2), ToolStripButton).CheckOnClick)
                ' The menu button at index 1 holds the two buttons added in its own editor, in the
                ' order they were added.
                Assert.Equal({"Button2", "Button3"}, CType(group.Items(1), ToolStripDropDownItem).DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                Assert.Contains(tab, form.Ribbon.Ribbon.TabPages.Cast(Of TabPage))
                ' ShowProjectRibbon is called while Tab1 is already shown. Assert.Single then
                ' checks that the call does not add a second Tab1 page.
                form.Ribbon.ShowProjectRibbon()
                Assert.Single(form.Ribbon.Ribbon.TabPages.Cast(Of TabPage), Function(t) t.Text = "Tab1")
                ' The Click code typed in the designer is read back from the DataRow kept in the
                ' button's Tag.
                Assert.Equal("MessageBox.Show(""你好"")", CType(group.Items(0).Tag, System.Data.DataRow)("Click"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    <Fact>
    Public Sub AContextMenuIsDesignedWithItsCommandsAndScriptsFindItByName()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                ' Same walk as the ribbon test, but on the Right-pane ContextMenus holder: the
                ' menu, then its commands, then the items of the command submenu, with each editor
                ' closed by OK in turn.
                Steps(Function()
                          If Designer() Is Nothing Then Return False
                          EditItems(SelectNode("ContextMenus"), "ContextMenus")
                          Return True
                      End Function,
                      Function()
                          Dim menus = Top(Of frmRibbonCollectionEditor)()
                          If menus Is Nothing Then Return False
                          Add(menus, RibbonItemTypeEnum.ContextMenu)
                          EditItems(menus.PropertyGrid1.SelectedObject, "Items")
                          Return True
                      End Function,
                      Function()
                          Dim commands = Top(Of frmRibbonCollectionEditor)()
                          If Not commands.Text.StartsWith("ContextMenu1") Then Return False
                          Add(commands, RibbonItemTypeEnum.ContextCommand)
                          Add(commands, RibbonItemTypeEnum.ContextCommandMenu)
                          EditItems(commands.PropertyGrid1.SelectedObject, "Items")
                          Return True
                      End Function,
                      Function()
                          Dim submenu = Top(Of frmRibbonCollectionEditor)()
                          If Not submenu.Text.StartsWith("ContextCommandMenu1") Then Return False
                          ' ContextCommand1 already exists, so the command added inside the
                          ' submenu is named ContextCommand2.
                          Add(submenu, RibbonItemTypeEnum.ContextCommand)
                          submenu.btnOK.PerformClick()
                          Return True
                      End Function,
                      Function()
                          Dim commands = Top(Of frmRibbonCollectionEditor)()
                          If Not commands.Text.StartsWith("ContextMenu1") Then Return False
                          commands.btnOK.PerformClick()
                          Return True
                      End Function,
                      Function()
                          Dim menus = Top(Of frmRibbonCollectionEditor)()
                          If Not menus.Text.StartsWith("Ribbon") Then Return False
                          menus.btnOK.PerformClick()
                          Return True
                      End Function,
                      Function()
                          If Top(Of frmRibbonCollectionEditor)() IsNot Nothing Then Return False
                          Designer.btnOK.PerformClick()
                          Return True
                      End Function)
                MainWindowTests.RibbonButton(form, "功能区设计").PerformClick()
                ProjectFunction.SaveProject()
            End Using
            Using form = MainWindowTests.OpenMainForm(path)
                ' The lowercase key finds ContextMenu1. An unknown key returns Nothing, as checked
                ' below.
                Dim menu As RibbonMenu.ContextMenu = GlobalProperties.ContextMenus("contextmenu1")
                Assert.Equal(1, GlobalProperties.ContextMenus.Count)
                Assert.Equal("ContextCommand2", CType(menu("ContextCommandMenu1"), RibbonMenu.ContextCommandMenu)("contextcommand2").Text)
                ' Looking up by name and enumerating the collection both give the same Menu
                ' instance.
                Assert.Same(menu.Menu, GlobalProperties.ContextMenus.Cast(Of RibbonMenu.ContextMenu).Single().Menu)
                Assert.Null(GlobalProperties.ContextMenus("Nope"))
                Assert.Equal({"ContextCommand1", "ContextCommandMenu1"}, menu.Menu.CommandLinks.Select(Function(l) l.Command.Name))
                Dim submenu = CType(menu.Menu.CommandLinks(1).Command, C1.Win.C1Command.C1CommandMenu)
                Assert.Equal("ContextCommand2", submenu.CommandLinks.Single().Command.Text)
                ' The menu is shown at the form's origin before its Items are read, and it is
                ' closed again at the end.
                menu.Menu.Show(form, Drawing.Point.Empty)
                Assert.Equal({"ContextCommand1", "ContextCommandMenu1"}, menu.Menu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                menu.Menu.Close()
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ThePreviewShowsTheDesignAndTheChosenContextMenuAndCancelKeepsTheSavedRibbon()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim tabs As String() = Nothing, qat As String() = Nothing, shown As String() = Nothing
                Steps(Function()
                          If Designer() Is Nothing Then Return False
                          ' The template replaces the design. The other lines of this step then
                          ' add one QAT button, a context menu in the Ribbon row's Right pane, and
                          ' one command inside that menu.
                          Designer.btnTemplate.PerformClick()
                          Ribbon.AddItem(Designer.Ribbon.QAT.DataRow, RibbonPaneEnum.Left, RibbonItemTypeEnum.Button)
                          Dim menu = Ribbon.AddItem(Designer.Ribbon.RibbonRow, RibbonPaneEnum.Right, RibbonItemTypeEnum.ContextMenu)
                          Ribbon.AddItem(menu, RibbonPaneEnum.Left, RibbonItemTypeEnum.ContextCommand)
                          Designer.btnPreview.PerformClick()
                          Return True
                      End Function,
                      Function()
                          Dim preview = Top(Of frmRebbionPreview)()
                          If preview Is Nothing Then Return False
                          tabs = preview.C1Ribbon1.Tabs.Select(Function(t) t.Text).ToArray()
                          qat = preview.C1Ribbon1.Qat.Items.Select(Function(i) i.Text).ToArray()
                          ' Choosing index 0 shows ContextMenu1, so its items can be read from the
                          ' preview's ContextMenus.
                          preview.ContextMenuList.SelectedIndex = 0
                          shown = preview.ContextMenus("ContextMenu1").Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
                          preview.ContextMenus("ContextMenu1").Close()
                          preview.Close()
                          Return True
                      End Function,
                      Function()
                          If Top(Of frmRebbionPreview)() IsNot Nothing Then Return False
                          ' Cancel closes the designer without saving, so the Ribbon system table
                          ' is never added to the project's dataset, as the last assertion checks.
                          Designer.cmdCancel.PerformClick()
                          Return True
                      End Function)
                MainWindowTests.RibbonButton(form, "功能区设计").PerformClick()
                ' The template's single tab is 开始; the QAT holds the one button that was added.
                Assert.Equal({"开始"}, tabs)
                Assert.Equal({"Button1"}, qat)
                Assert.Equal({"ContextCommand1"}, shown)
                Assert.False(FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "Ribbon"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
    Private Shared Function Names(ByVal rows As System.Data.DataRow()) As String()
        ' Reads the Name column of each row in its current order; CStr fails on a row whose Name
        ' is DBNull.
        Return rows.Select(Function(r) CStr(r("Name"))).ToArray()
    End Function

    <Fact>
    Public Sub ItemsKeepTheirOrderInTheirPaneAndCopiesRenamesAndDeletesCarryTheirSubitems()
        ' A new Ribbon over an empty table already holds the rows Ribbon, ApplicationMenu, QAT and
        ' ConfigBar. The deletion check at the end lists them.
        Dim design As New Ribbon(New System.Data.DataTable("DYNA_Ribbon"))
        Dim tab = Ribbon.AddItem(design.RibbonRow, RibbonPaneEnum.Left, RibbonItemTypeEnum.Tab)
        Ribbon.AddItem(design.RibbonRow, RibbonPaneEnum.Right, RibbonItemTypeEnum.ContextMenu)
        Dim group = Ribbon.AddItem(tab, RibbonPaneEnum.Left, RibbonItemTypeEnum.Group)
        Dim button = Ribbon.AddItem(group, RibbonPaneEnum.Left, RibbonItemTypeEnum.Button)
        Dim check = Ribbon.AddItem(group, RibbonPaneEnum.Left, RibbonItemTypeEnum.CheckBox)
        Dim menu = Ribbon.AddItem(group, RibbonPaneEnum.Left, RibbonItemTypeEnum.MenuButton)
        Ribbon.AddItem(menu, RibbonPaneEnum.Left, RibbonItemTypeEnum.Button)
        ' The context menu was added to the Right pane, so only the tab appears among the
        ' Left-pane children.
        Assert.Equal({"Tab1"}, Names(Ribbon.Children(design.RibbonRow, RibbonPaneEnum.Left)))

        ' The order starts as Button1, CheckBox1, MenuButton1. Moving the menu up gives Button1,
        ' MenuButton1, CheckBox1. Button1 is already first and CheckBox1 already last, so the next
        ' two moves change nothing.
        Ribbon.MoveBy(menu, -1)
        Ribbon.MoveBy(button, -1)
        Ribbon.MoveBy(check, 1)
        Assert.Equal({"Button1", "MenuButton1", "CheckBox1"}, Names(Ribbon.Children(group, RibbonPaneEnum.Left)))

        ' Copying MenuButton1 into the same group names the copy MenuButton2. Button1 and Button2
        ' already exist, so its copied child becomes Button3.
        Dim copy = Ribbon.CopyItem(menu, group, RibbonPaneEnum.Left)
        Assert.Equal("MenuButton2", copy("Name"))
        Assert.Equal({"Button3"}, Names(Ribbon.Children(copy, RibbonPaneEnum.Left)))
        ' The copy gets a new Name, but its sheet keeps the Text of the original.
        Assert.Equal("MenuButton1", CType(Ribbon.Sheet(copy), RibbonMenuButton).Text)

        ' Rename refuses a name used by an item of another kind, and it refuses an empty name; a
        ' name in Chinese is accepted.
        Assert.False(Ribbon.Rename(copy, "Button1"))
        Assert.False(Ribbon.Rename(copy, ""))
        Assert.True(Ribbon.Rename(copy, "更多"))
        Assert.Equal({"Button3"}, Names(Ribbon.Children(copy, RibbonPaneEnum.Left)))

        ' Deleting the tab also removes its group, the buttons, the check box, the menu, and the
        ' copy with its child. Only the four fixed rows and the context menu are left, in their
        ' original order.
        Ribbon.DeleteItem(tab)
        Assert.Equal({"Ribbon", "ApplicationMenu", "QAT", "ConfigBar", "ContextMenu1"}, Names(design.DataTable.Select()))
    End Sub

    <Fact>
    Public Sub EveryKindHasItsSheetAndTheCollectionEditorOffersTheKindsItsHolderTakes()
        Dim design As New Ribbon(New System.Data.DataTable("DYNA_Ribbon"))
        For Each kind As RibbonItemTypeEnum In [Enum].GetValues(GetType(RibbonItemTypeEnum))
            ' Only kinds whose value is greater than ConfigBar are added, each in the Bottom pane.
            ' Each is the first of its kind, so its sheet must be named after the kind with a 1
            ' added.
            If kind > RibbonItemTypeEnum.ConfigBar Then Assert.Equal(kind.ToString & "1", Ribbon.Sheet(Ribbon.AddItem(design.RibbonRow, RibbonPaneEnum.Bottom, kind)).Name)
        Next
        Dim offered = Function(holder As RibbonItemTypeEnum, pane As RibbonPaneEnum)
                          ' The editor is built for the first row whose Type equals the holder
                          ' kind; the loop above added one row of each kind. Using disposes the
                          ' editor once its add menu has been read.
                          Using editor As New frmRibbonCollectionEditor(design.DataTable.Select("Type = " & CInt(holder))(0), pane)
                              Return editor.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) CType(i.Tag, RibbonItemTypeEnum)).ToArray()
                          End Using
                      End Function
        Assert.Equal({RibbonItemTypeEnum.Tab}, offered(RibbonItemTypeEnum.Ribbon, RibbonPaneEnum.Left))
        Assert.Equal({RibbonItemTypeEnum.ContextMenu}, offered(RibbonItemTypeEnum.Ribbon, RibbonPaneEnum.Right))
        Assert.Equal({RibbonItemTypeEnum.Group}, offered(RibbonItemTypeEnum.Tab, RibbonPaneEnum.Left))
        Assert.Equal({RibbonItemTypeEnum.ToggleButton}, offered(RibbonItemTypeEnum.ToggleGroup, RibbonPaneEnum.Left))
        ' A ContextCommandMenu offers commands and further command menus, so submenus can be
        ' nested.
        Assert.Equal({RibbonItemTypeEnum.ContextCommand, RibbonItemTypeEnum.ContextCommandMenu}, offered(RibbonItemTypeEnum.ContextCommandMenu, RibbonPaneEnum.Left))
        Dim inGroup = offered(RibbonItemTypeEnum.Group, RibbonPaneEnum.Left)
        Dim inMenu = offered(RibbonItemTypeEnum.MenuButton, RibbonPaneEnum.Left)
        Assert.Contains(RibbonItemTypeEnum.ToolBar, inGroup)
        Assert.DoesNotContain(RibbonItemTypeEnum.ToolBar, inMenu)
        Assert.Contains(RibbonItemTypeEnum.CheckBox, inMenu)
        ' Neither a group nor a menu button offers groups or context commands; only a group offers
        ' toolbars.
        Assert.DoesNotContain(RibbonItemTypeEnum.Group, inGroup.Concat(inMenu))
        Assert.DoesNotContain(RibbonItemTypeEnum.ContextCommand, inGroup.Concat(inMenu))
    End Sub

    <Fact>
    Public Sub SettingsAndEventCodeSurviveARibbonFileTheTemplateReplacesTheDesignAndATabRenamedInTheTreeKeepsItsGroups()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        Try
            Using designer As New frmRibbonDesigner
                designer.Ribbon = New Ribbon(New System.Data.DataTable("DYNA_Ribbon"))
                designer.Ribbon.Text = "我的程序"
                ' Text and Load are set on the Ribbon, and Save is called before any item is
                ' added; the reopened design must keep both.
                designer.Ribbon.Load = New EventString("Dim a = 1")
                designer.Ribbon.Save()
                Dim row = Ribbon.AddItem(designer.Ribbon.QAT.DataRow, RibbonPaneEnum.Left, RibbonItemTypeEnum.Button)
                Dim button = CType(Ribbon.Sheet(row), RibbonButton2)
                button.Enabled = False
                button.ForeColor = Drawing.Color.Red
                button.ShortcutKeys = Keys.Control Or Keys.S
                button.TextImageRelation = TextImageRelationEnum.ImageAboveText
                button.Click = New EventString("MessageBox.Show(""保存"")" & vbCrLf & "Return")
                ' Writes the edited sheet back into its row before the design is saved to a file.
                Ribbon.WriteSheet(button, row)
                designer.SaveRibbon(file)
                ' The designer is shown before OpenRibbon and the later tree edits, which use its
                ' TreeView.
                designer.Show()

                designer.OpenRibbon(file)
                Dim again = CType(Ribbon.Sheet(Ribbon.Children(designer.Ribbon.QAT.DataRow, RibbonPaneEnum.Left).Single()), RibbonButton2)
                ' The values are compared as one string array, so a mismatch shows every property
                ' at once; the Click code holds a CRLF line break.
                Assert.Equal({"Button1", "False", "Red", (Keys.Control Or Keys.S).ToString, "ImageAboveText", button.Click.ToString},
                             {again.Name, again.Enabled.ToString, again.ForeColor.Name, again.ShortcutKeys.ToString, again.TextImageRelation.ToString, again.Click.ToString})
                Assert.Equal({"我的程序", "Dim a = 1"}, {designer.Ribbon.Text, designer.Ribbon.Load.ToString})

                ' The template leaves the QAT empty and puts one tab, 开始, under the Tabs node.
                designer.btnTemplate.PerformClick()
                Assert.Empty(Ribbon.Children(designer.Ribbon.QAT.DataRow, RibbonPaneEnum.Left))
                Assert.Equal({"开始"}, designer.TreeView1.Nodes.Find("Tabs", True)(0).Nodes.Cast(Of TreeNode).Select(Function(n) CType(n.Tag, RibbonTab).Text))

                Dim node = designer.TreeView1.Nodes.Find("Tab1", True)(0)
                ' BeginEdit opens the tree's label TextBox. Setting its text and calling
                ' EndEdit(False), which commits rather than cancels, renames the node as a user
                ' would.
                node.BeginEdit()
                designer.TreeView1.Controls.OfType(Of TextBox).Single().Text = "Home"
                node.EndEdit(False)
                Assert.Equal({"Home"}, Names(Ribbon.Children(designer.Ribbon.RibbonRow, RibbonPaneEnum.Left)))
                ' The renamed tab's row still holds Group1, so renaming in the tree keeps the
                ' tab's children.
                Assert.Equal({"Group1"}, Names(Ribbon.Children(CType(node.Tag, RibbonTab).DataRow, RibbonPaneEnum.Left)))
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ARefusedNameLeavesTheEarlierNameInTheCollectionEditorAndInTheDesignersGrid()
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim listed As String() = Nothing, nodes As String() = Nothing
                Steps(Function()
                          If Designer() Is Nothing Then Return False
                          EditItems(SelectNode("Tabs"), "Tabs")
                          Return True
                      End Function,
                      Function()
                          Dim tabs = Top(Of frmRibbonCollectionEditor)()
                          If tabs Is Nothing Then Return False
                          Add(tabs, RibbonItemTypeEnum.Tab)
                          Add(tabs, RibbonItemTypeEnum.Tab)
                          ' Tab2, the last one added, is selected. Setting its name to Tab1 is
                          ' refused, so the list still shows Tab1 and Tab2.
                          SetInGrid(tabs.PropertyGrid1, "Name", "Tab1")
                          listed = tabs.ItemList.Items.Cast(Of System.Data.DataRowView).Select(Function(r) CStr(r("Name"))).ToArray()
                          tabs.btnOK.PerformClick()
                          Return True
                      End Function,
                      AddressOf CloseMessage,
                      Function()
                          If Top(Of frmRibbonCollectionEditor)() IsNot Nothing Then Return False
                          SelectNode("Tab2")
                          ' The same refused rename is tried in the designer's own grid. The
                          ' CloseMessage after this step handles the message it raises.
                          SetInGrid(Designer.PropertyGrid1, "Name", "Tab1")
                          nodes = Designer.TreeView1.Nodes.Find("Tabs", True)(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).ToArray()
                          Designer.btnOK.PerformClick()
                          Return True
                      End Function,
                      AddressOf CloseMessage)
                MainWindowTests.RibbonButton(form, "功能区设计").PerformClick()
                Assert.Null(Failure)
                Assert.Equal({"Tab1", "Tab2"}, listed)
                Assert.Equal({"Tab1", "Tab2"}, nodes)
                ' The saved Ribbon system table, sorted on Sort, still holds the two tabs under
                ' their earlier names.
                Assert.Equal({"Tab1", "Tab2"}, Names(ProjectFunction.SystemTable("Ribbon").Select("Type = " & CInt(RibbonItemTypeEnum.Tab), "Sort")))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub EventCodeStaysWhenAnotherItemOfAnyKindIsChosenReturnStartsANewLineAndTheCodeRunsAfterOK()
        Dim path = WriteProject()
        ' The first code uses a bare LF between its two lines; shown must match it exactly after
        ' the item switches.
        Dim code1 = "Vars(""a"") = 1" & vbLf & "Vars(""b"") = 2", code2 = "Vars(""c"") = 3"
        Dim shown As New List(Of String)
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Steps(Function()
                          If Designer() Is Nothing Then Return False
                          EditItems(SelectNode("Tabs"), "Tabs")
                          Return True
                      End Function,
                      Function()
                          Dim tabs = Top(Of frmRibbonCollectionEditor)()
                          If tabs Is Nothing Then Return False
                          Add(tabs, RibbonItemTypeEnum.Tab)
                          ' This call blocks in the modal groups editor until the later steps
                          ' close it. OK therefore closes the tabs editor last, after the nested
                          ' editors are done.
                          EditItems(tabs.PropertyGrid1.SelectedObject, "Items")
                          tabs.btnOK.PerformClick()
                          Return True
                      End Function,
                      Function()
                          Dim groups = Top(Of frmRibbonCollectionEditor)()
                          If Not groups.Text.StartsWith("Tab1") Then Return False
                          Add(groups, RibbonItemTypeEnum.Group)
                          EditItems(groups.PropertyGrid1.SelectedObject, "Items")
                          groups.btnOK.PerformClick()
                          Return True
                      End Function,
                      Function()
                          Dim items = Top(Of frmRibbonCollectionEditor)()
                          If Not items.Text.StartsWith("Group1") Then Return False
                          Add(items, RibbonItemTypeEnum.Button)
                          Add(items, RibbonItemTypeEnum.Button)
                          Add(items, RibbonItemTypeEnum.CheckBox)
                          ' Index 1 of the docking tab is the page where PropertyGrid2 and txtCode
                          ' are driven below.
                          items.C1DockingTab1.SelectedIndex = 1
                          items.ItemList.SelectedIndex = 0
                          TypeCode(items.PropertyGrid2, items.txtCode, "Click", code1)
                          ' Going to CheckBox1 and then to Button2 checks that the code typed for
                          ' Button1 stays when items of other kinds are chosen.
                          items.ItemList.SelectedIndex = 2
                          items.ItemList.SelectedIndex = 1
                          PressReturn(items.txtCode)
                          items.ItemList.SelectedIndex = 0
                          ' The Click event is chosen again after returning to Button1, so txtCode
                          ' shows that item's stored code.
                          items.PropertyGrid2.SelectedGridItem = EventCodeJobTests.FindItem(items.PropertyGrid2, "Click")
                          shown.Add(items.txtCode.Text)
                          items.btnOK.PerformClick()
                          Return True
                      End Function,
                      Function()
                          If Top(Of frmRibbonCollectionEditor)() IsNot Nothing Then Return False
                          Designer.C1DockingTab1.SelectedIndex = 1
                          SelectNode("Button2")
                          TypeCode(Designer.PropertyGrid2, Designer.txtCode, "Click", code2)
                          ' Choosing the QAT node and then Button1 checks that Button2's code is
                          ' kept when a node of another kind is chosen.
                          SelectNode("QAT")
                          SelectNode("Button1")
                          Designer.PropertyGrid2.SelectedGridItem = EventCodeJobTests.FindItem(Designer.PropertyGrid2, "Click")
                          shown.Add(Designer.txtCode.Text)
                          SelectNode("Button2")
                          PressReturn(Designer.txtCode)
                          Designer.PropertyGrid2.SelectedGridItem = EventCodeJobTests.FindItem(Designer.PropertyGrid2, "Click")
                          ' PressReturn does not deliver the key, so after reselecting Click the
                          ' box still shows exactly code2.
                          shown.Add(Designer.txtCode.Text)
                          Designer.btnOK.PerformClick()
                          Return True
                      End Function)
                MainWindowTests.RibbonButton(form, "功能区设计").PerformClick()
                Assert.Null(Failure)
                Assert.Equal({code1, code1, code2}, shown)
                ' Clicking the ribbon buttons runs their saved Click code: Button1 sets a and b,
                ' and Button2 sets c.
                MainWindowTests.RibbonButton(form, "Button1").PerformClick()
                MainWindowTests.RibbonButton(form, "Button2").PerformClick()
                Assert.Equal({1, 2, 3}, {"a", "b", "c"}.Select(Function(v) GlobalProperties.Vars(v)))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
