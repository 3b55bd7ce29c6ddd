Option Explicit On
Option Strict On
Option Infer Off
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
''' <summary>
''' 建立主窗口的功能区：应用程序按钮和菜单、快速访问工具栏、配置工具栏、各功能区及其按钮，以及放置右键菜单的HolderBar
''' </summary>
Public Class RibbonCreateor
    Private HolderBar As C1CommandHolder

    ''' <summary>
    ''' 主窗口的功能区
    ''' </summary>
    Friend Ribbon As C1Ribbon

    Friend Sub New(ByVal form As MainForm)
        HolderBar = New C1CommandHolder
        FriendProperties.C1ContextMenus.Clear()
        Ribbon = New C1Ribbon With {.Name = "Ribbon", .Dock = DockStyle.Top, .Height = 100}

        '数据：当前表的数据命令
        Dim tabData As C1.Win.C1Ribbon.RibbonTab = AddTab("数据")

        '表：表、列、关系和视图
        Dim tabTable As C1.Win.C1Ribbon.RibbonTab = AddTab("表")
        AddButton(AddGroup(tabTable, "显示"), "显示主表", AddressOf btnShowMainTable_Click)

        '导入导出
        Dim tabImport As C1.Win.C1Ribbon.RibbonTab = AddTab("导入导出")

        '项目：项目、用户和代码
        Dim tabProject As C1.Win.C1Ribbon.RibbonTab = AddTab("项目")
        AddButton(AddGroup(tabProject, "帮助"), "主页", AddressOf btnHomePage_Click)

        '设计：窗口和功能区设计
        Dim tabDesign As C1.Win.C1Ribbon.RibbonTab = AddTab("设计")
        WindowGroup = AddGroup(tabDesign, "窗口")
        AddButton(WindowGroup, "新建窗口", AddressOf btnNewWindow_Click)
        AddButton(WindowGroup, "编辑节点", AddressOf btnEditNodes_Click)

        '报表：报表、打印和图表
        Dim tabReport As C1.Win.C1Ribbon.RibbonTab = AddTab("报表")


        '应用程序按钮打开应用程序菜单
        FriendProperties.EvviviaButton = New C1.Win.C1Ribbon.RibbonButton With {.Name = "EvviviaButton", .Text = "Evvivia"}
        AddHandler FriendProperties.EvviviaButton.Click, AddressOf EvviviaButton_Click
        AddButton(Ribbon.ApplicationMenu.Items, "保存", AddressOf btnSave_Click)
        Dim header As New ToolStrip With {.Name = "ApplicationBar", .GripStyle = ToolStripGripStyle.Hidden}
        header.Items.Add(FriendProperties.EvviviaButton)
        Ribbon.Qat.GripStyle = ToolStripGripStyle.Hidden
        Ribbon.ConfigToolBar.GripStyle = ToolStripGripStyle.Hidden

        '后加入的控件先停靠，依次为：应用程序按钮、快速访问工具栏、功能区、配置工具栏，其下是表页
        form.Controls.Add(Ribbon.ConfigToolBar)
        form.Controls.Add(Ribbon)
        form.Controls.Add(Ribbon.Qat)
        form.Controls.Add(header)

        '脚本使用的菜单对象包装这个功能区
        form.Grid.ApplicationMenu.Menu = Ribbon.ApplicationMenu
        form.Grid.Qat.Bar = Ribbon.Qat
        form.Grid.ConfigBar.Bar = Ribbon.ConfigToolBar
        GlobalProperties.RibbonTabs.ribbonTabs = Ribbon.Tabs
    End Sub

    Private Function AddTab(ByVal text As String) As C1.Win.C1Ribbon.RibbonTab
        Dim tab As New C1.Win.C1Ribbon.RibbonTab With {.Name = text, .Text = text}
        Ribbon.Tabs.Add(tab)
        Return tab
    End Function

    Private Shared Function AddGroup(ByVal tab As C1.Win.C1Ribbon.RibbonTab, ByVal text As String) As RibbonItemCollection
        Dim group As New C1.Win.C1Ribbon.RibbonGroup With {.Name = text, .Text = text}
        tab.Groups.Add(group)
        Return group.Items
    End Function

    Private Shared Sub AddButton(ByVal items As RibbonItemCollection, ByVal text As String, ByVal handler As EventHandler)
        Dim button As New C1.Win.C1Ribbon.RibbonButton With {.Name = text, .Text = text}
        AddHandler button.Click, handler
        items.Add(button)
    End Sub

#Region "数据"
#End Region

#Region "表"
#End Region

#Region "导入导出"
#End Region

#Region "项目"
#End Region

#Region "设计"
    ''' <summary>
    ''' 窗口组: 新建窗口和项目中每个窗口设计一个按钮
    ''' </summary>
    Private WindowGroup As RibbonItemCollection

    ''' <summary>
    ''' 为当前表新建一个窗口设计, 并打开它
    ''' </summary>
    Private Sub btnNewWindow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim forms As System.Data.DataTable = frmChild.FormsTable()
        Dim n As Integer = forms.Rows.Count + 1
        Do While forms.Select("Name = '窗口" & n & "'").Length > 0
            n += 1
        Loop
        Dim row As DataRow = forms.Rows.Add("窗口" & n, GlobalProperties.CurrentTable.BaseTable.TableName, "")
        AddButton(WindowGroup, "窗口" & n, AddressOf btnOpenWindow_Click)
        OpenWindow(row)
    End Sub

    ''' <summary>
    ''' 打开按钮所指的窗口设计
    ''' </summary>
    Private Sub btnOpenWindow_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim name As String = CType(sender, ToolStripItem).Text
        OpenWindow(frmChild.FormsTable().Select("Name = '" & name.Replace("'", "''") & "'")(0))
    End Sub

    ''' <summary>
    ''' 打开项目后, 窗口组列出项目中的窗口设计
    ''' </summary>
    Friend Sub ShowWindows()
        Do While WindowGroup.Count > 2
            WindowGroup.RemoveAt(2)
        Loop
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(SystemTablePrefix & "Forms") Then Return
        For Each row As DataRow In frmChild.FormsTable().Rows
            AddButton(WindowGroup, CStr(row("Name")), AddressOf btnOpenWindow_Click)
        Next
    End Sub

    ''' <summary>
    ''' 编辑最前面的设计窗口中选择的树的节点
    ''' </summary>
    Private Sub btnEditNodes_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim w As frmChild = Application.OpenForms.OfType(Of frmChild)().LastOrDefault()
        If w IsNot Nothing Then w.EditTreeNodes()
    End Sub

    Private Shared Sub OpenWindow(ByVal row As DataRow)
        Dim f As New frmChild
        f.OpenDesign(row)
        f.Show(MainForm.Instance)
    End Sub
#End Region

#Region "报表"
#End Region

    Private Sub EvviviaButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim button As ToolStripItem = FriendProperties.EvviviaButton
        Ribbon.ApplicationMenu.DropDown.Show(button.Owner, button.Bounds.Left, button.Bounds.Bottom)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        MainForm.Instance.Grid.EndEdit()
        ProjectFunction.SaveProject()
    End Sub

    Private Sub btnHomePage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        OtherFunction.OpenHomePage()
    End Sub

    Private Sub btnShowMainTable_Click(ByVal _sender As Object, ByVal _e As EventArgs)
        ' GlobalProperties.MainTable must already be set when this button is clicked.
        GlobalProperties.MainTable.Show()
    End Sub
End Class
