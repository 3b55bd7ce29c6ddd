Option Compare Text
Imports Evvivia.Const
Imports Evvivia.Lib
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.ComponentModel
Friend Class frmRibbonDesigner
    ''' <summary>
    ''' The ribbon being designed. A caller may set it before the form loads; otherwise Load builds
    ''' it from a copy of the project's table.
    ''' </summary>
    Friend Ribbon As Ribbon
    ''' <summary>
    ''' Shared, so one reference serves all instances, and setting it replaces the previous
    ''' designer.
    ''' </summary>
    Friend Shared Designer As frmRibbonDesigner
    ''' <summary>
    ''' txtCode 正在显示选中事件的代码
    ''' </summary>
    Private _showingCode As Boolean

    Private Sub frmRibbonDesigner_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Registered on Load so frmRibbonCollectionEditor can reach this designer for previews.
        Designer = Me
        ' Both grids show the same object: PropertyGrid1 shows its ordinary properties and
        ' PropertyGrid2 its event properties.
        PropertyGrid1.BrowsableAttributes = New AttributeCollection(BrowsableAttribute.Yes, New IsEventPropertyAttribute(False))
        PropertyGrid2.BrowsableAttributes = New AttributeCollection(BrowsableAttribute.Yes, New IsEventPropertyAttribute(True))
        If Ribbon Is Nothing Then
            '项目的功能区的副本；项目还没有功能区时从空表开始，确定之前不改动项目
            Dim ds As DataSet = FriendProperties.DbDataset
            Dim name As String = ProjectFunction.SystemTablePrefix & "Ribbon"
            Ribbon = New Ribbon(If(ds IsNot Nothing AndAlso ds.Tables.Contains(name), ds.Tables(name).Copy(), New System.Data.DataTable(name)))
        End If
        ' Nothing selects the root node.
        LoadTree(Nothing)
    End Sub

    Private Sub frmRibbonDesigner_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Cleared only when it still points to this form, so closing an older designer does not
        ' remove a newer one.
        If Designer Is Me Then Designer = Nothing
    End Sub

    ''' <summary>
    ''' 重建功能区的树：应用程序菜单、快速访问工具栏、配置工具栏、功能区和快捷菜单，各带下级项目；选中名为 selectName 的项目
    ''' </summary>
    Friend Sub LoadTree(ByVal selectName As String)
        TreeView1.Nodes.Clear()
        ' Node keys are "Ribbon", "Tabs", "ContextMenus" and each item's row Name; Nodes.Find in
        ' LoadTree searches by these keys.
        Dim root As TreeNode = TreeView1.Nodes.Add("Ribbon", "功能区")
        root.Tag = Ribbon
        AddNode(root.Nodes, "应用程序菜单", Ribbon.ApplicationMenu)
        AddNode(root.Nodes, "快速访问工具栏", Ribbon.QAT)
        AddNode(root.Nodes, "配置工具栏", Ribbon.ConfigToolBar)
        Dim tabs As TreeNode = root.Nodes.Add("Tabs", "功能区")
        tabs.Tag = Ribbon.Tabs
        ' Tabs hang from the Left pane of the ribbon row, and context menus from the Right pane.
        AddRows(tabs.Nodes, Ribbon.Children(Ribbon.RibbonRow, RibbonPaneEnum.Left))
        Dim menus As TreeNode = root.Nodes.Add("ContextMenus", "快捷菜单")
        menus.Tag = Ribbon.ContextMenus
        AddRows(menus.Nodes, Ribbon.Children(Ribbon.RibbonRow, RibbonPaneEnum.Right))
        root.ExpandAll()
        ' If(selectName, "Ribbon") falls back to the root's key when no name is given. A name that
        ' is not found also selects the root.
        Dim found As TreeNode() = TreeView1.Nodes.Find(If(selectName, "Ribbon"), True)
        TreeView1.SelectedNode = If(found.Length > 0, found(0), root)
    End Sub

    Private Sub AddNode(ByVal nodes As TreeNodeCollection, ByVal text As String, ByVal item As RibbonItem2)
        ' The node's key is the row Name; the text is the caption passed in.
        Dim node As TreeNode = nodes.Add(CStr(item.DataRow("Name")), text)
        node.Tag = item
        ' Child rows are those whose Parent is this item's name, ordered by Pane and then Sort.
        ' AddRows calls back into AddNode, so the tree follows the rows to any depth.
        AddRows(node.Nodes, item.DataRow.Table.Select("[Parent] = '" & CStr(item.DataRow("Name")).Replace("'", "''") & "'", "Pane, Sort"))
    End Sub

    Private Sub AddRows(ByVal nodes As TreeNodeCollection, ByVal rows As DataRow())
        For Each row As DataRow In rows
            ' Designed items show their own row name as the node text.
            AddNode(nodes, CStr(row("Name")), Ribbon.Sheet(row))
        Next
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        PropertyGrid1.SelectedObject = e.Node.Tag
        PropertyGrid2.SelectedObject = e.Node.Tag
        ShowCode()
    End Sub

    ''' <summary>
    ''' 在树中改名：只有设计的项目可以改名，名称须唯一
    ''' </summary>
    Private Sub TreeView1_BeforeLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles TreeView1.BeforeLabelEdit
        ' Cancels the edit for nodes that are not items and for the fixed items directly under the
        ' root, so only designed items can be renamed. OrElse stops before Parent is read on the
        ' root.
        e.CancelEdit = Not TypeOf e.Node.Tag Is RibbonItem2 OrElse e.Node.Parent.Tag Is Ribbon
    End Sub

    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        ' Label is Nothing when the edit ends without a change.
        If e.Label Is Nothing Then Exit Sub
        Dim item As RibbonItem2 = CType(e.Node.Tag, RibbonItem2)
        If Not Ribbon.Rename(item.DataRow, e.Label) Then
            ' A rejected name cancels the edit, and the node keeps its old text.
            e.CancelEdit = True
            Exit Sub
        End If
        item.Name = e.Label
        ' The node key follows the new name, so LoadTree's Find still locates it.
        e.Node.Name = e.Label
        PropertyGrid1.Refresh()
    End Sub

    ''' <summary>
    ''' 属性改变后写回所选项目的行；名称须唯一，否则恢复原名
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged, PropertyGrid2.PropertyValueChanged
        Dim node As TreeNode = TreeView1.SelectedNode
        Dim item As RibbonItem2 = TryCast(node.Tag, RibbonItem2)
        ' Group nodes carry no item. For the root, the ribbon's own settings are saved through
        ' Ribbon.Save.
        If item Is Nothing Then
            If node.Tag Is Ribbon Then Ribbon.Save()
            Exit Sub
        End If
        If e.ChangedItem.PropertyDescriptor.Name = "Name" AndAlso Not Ribbon.Rename(item.DataRow, item.Name) Then
            MessageBox.Show(Me, "名称不能为空，也不能与其他项目相同。", Text)
            item.Name = CStr(item.DataRow("Name"))
            PropertyGrid1.Refresh()
        End If
        Ribbon.WriteSheet(item, item.DataRow)
        ' Only designed items show their name; the fixed items keep their captions.
        If node.Parent IsNot Nothing AndAlso node.Parent.Tag IsNot Ribbon Then node.Text = item.Name
        node.Name = item.Name
    End Sub

    ''' <summary>
    ''' 选中事件属性时，txtCode 显示并编辑它的代码
    ''' </summary>
    Private Sub PropertyGrid2_SelectedGridItemChanged(ByVal sender As Object, ByVal e As SelectedGridItemChangedEventArgs) Handles PropertyGrid2.SelectedGridItemChanged
        ShowCode()
    End Sub

    ''' <summary>
    ''' txtCode 显示事件属性表中选中的事件的代码；选中的不是事件时清空并禁用
    ''' </summary>
    Private Sub ShowCode()
        _showingCode = True
        txtCode.Enabled = CodeItem() IsNot Nothing
        txtCode.Text = If(txtCode.Enabled AndAlso PropertyGrid2.SelectedGridItem.Value IsNot Nothing, PropertyGrid2.SelectedGridItem.Value.ToString, "")
        _showingCode = False
    End Sub

    ''' <summary>
    ''' 事件属性表中选中的事件属性，选中的不是事件时为 Nothing
    ''' </summary>
    Private Function CodeItem() As PropertyDescriptor
        Dim item As GridItem = PropertyGrid2.SelectedGridItem
        If item Is Nothing OrElse item.PropertyDescriptor Is Nothing OrElse item.PropertyDescriptor.PropertyType IsNot GetType(EventString) Then Return Nothing
        Return item.PropertyDescriptor
    End Function

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode.TextChanged
        Dim pd As PropertyDescriptor = CodeItem()
        If _showingCode OrElse pd Is Nothing Then Exit Sub
        ' The node's Tag is either an item, whose row is written, or the ribbon itself, which is
        ' saved through Save.
        Dim sheet As Object = TreeView1.SelectedNode.Tag
        pd.SetValue(sheet, New EventString(txtCode.Text))
        If TypeOf sheet Is RibbonItem2 Then Ribbon.WriteSheet(sheet, CType(sheet, RibbonItem2).DataRow) Else Ribbon.Save()
    End Sub

    ''' <summary>
    ''' 确定：设计的功能区成为项目的功能区，随项目保存
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim table As System.Data.DataTable = ProjectFunction.SystemTable("Ribbon")
        ' The project's table is emptied and then refilled from the designed copy, so rows removed
        ' in the designer leave the project too.
        Ribbon.DataTable.AcceptChanges()
        table.Clear()
        table.Merge(Ribbon.DataTable)
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 模板：载入默认的功能区
    ''' </summary>
    Private Sub btnTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTemplate.Click
        ' Loads the default ribbon file in place of the current design; the project changes only
        ' on OK.
        OpenRibbon(FriendProperties.DefaultRibbonFile)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        Preview()
    End Sub

    ''' <summary>
    ''' 在预览窗口中显示设计的功能区和快捷菜单
    ''' </summary>
    Friend Sub Preview()
        Using f As New frmRebbionPreview
            ' Context menus are looked up by name regardless of case.
            f.ContextMenus = New Dictionary(Of String, C1ContextMenu)(StringComparer.OrdinalIgnoreCase)
            Ribbon.Build(f.C1Ribbon1, f.ContextMenus)
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ToolStripMenuItemSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemSave.Click
        Using dlg As New SaveFileDialog With {.Filter = "功能区文件|*.xml"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then SaveRibbon(dlg.FileName)
        End Using
    End Sub

    Private Sub ToolStripMenuItemOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItemOpen.Click
        Using dlg As New OpenFileDialog With {.Filter = "功能区文件|*.xml"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then OpenRibbon(dlg.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' 把设计的功能区写入文件
    ''' </summary>
    Friend Sub SaveRibbon(ByVal path As String)
        ' WriteSchema stores the columns and their types with the data, so OpenRibbon can rebuild
        ' the table from the file alone.
        Ribbon.DataTable.WriteXml(path, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' 从文件读入功能区，取代设计中的功能区
    ''' </summary>
    Friend Sub OpenRibbon(ByVal path As String)
        Dim table As New System.Data.DataTable
        table.ReadXml(path)
        ' The file's table replaces the design and the tree is rebuilt, selecting the root; the
        ' project is untouched until OK.
        Ribbon = New Ribbon(table)
        LoadTree(Nothing)
    End Sub
End Class
