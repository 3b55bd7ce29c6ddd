Option Compare Text
Imports Evvivia.Lib
Imports Evvivia.Const
Imports System.ComponentModel
Public Class frmRibbonCollectionEditor
    Private DS As DataSet
    ''' <summary>
    ''' The parent item whose children this dialog edits. Added and copied items go under it, and it
    ''' is left out of the Move list.
    ''' </summary>
    Private ItemRow As DataRow
    ''' <summary>
    ''' The whole ribbon table that the parent row belongs to. The baseline set here is what
    ''' RejectChanges returns to on cancel.
    ''' </summary>
    Friend ItemsTable As System.Data.DataTable
    ''' <summary>
    ''' Rows filtered to this parent's children in one pane and sorted by Sort; ItemList shows them
    ''' and cm tracks the current one.
    ''' </summary>
    Private View As DataView
    Private ItemType As RibbonItemTypeEnum
    Private ItemPane As RibbonPaneEnum
    ''' <summary>
    ''' WithEvents moves its handlers to whatever manager is assigned to cm.
    ''' </summary>
    Private WithEvents cm As CurrencyManager
    ''' <summary>
    ''' 所选项目的属性表；txtCode 正在显示选中事件的代码
    ''' </summary>
    Private _sheet As RibbonItem2
    ''' <summary>
    ''' True while ShowCode fills txtCode, so txtCode_TextChanged does not write the text back as an
    ''' edit.
    ''' </summary>
    Private _showingCode As Boolean

    ''' <summary>
    ''' 编辑 parent 项目位于 pane 面板的下级项目；关闭而不确定时，功能区表恢复打开时的内容
    ''' </summary>
    Friend Sub New(ByVal parent As DataRow, ByVal pane As RibbonPaneEnum)
        InitializeComponent()
        ' Both grids show the same sheet: PropertyGrid1 shows its ordinary properties and
        ' PropertyGrid2 its event properties.
        PropertyGrid1.BrowsableAttributes = New AttributeCollection(BrowsableAttribute.Yes, New IsEventPropertyAttribute(False))
        PropertyGrid2.BrowsableAttributes = New AttributeCollection(BrowsableAttribute.Yes, New IsEventPropertyAttribute(True))
        ItemRow = parent
        ItemsTable = parent.Table
        ' AcceptChanges sets the baseline that a cancel rolls back to. It also commits any edits
        ' made to the table before this dialog opened.
        ItemsTable.AcceptChanges()
        ItemType = CType(parent("Type"), RibbonItemTypeEnum)
        ItemPane = pane
        Text = CStr(parent("Name")) & " - " & Text
        ' Filters on the parent's name (quotes doubled) and the pane as an integer. CurrentRows
        ' hides deleted rows, so DeleteItem's rows drop out of the list.
        View = New DataView(ItemsTable, "[Parent] = '" & CStr(parent("Name")).Replace("'", "''") & "' AND Pane = " & CInt(pane), "Sort", DataViewRowState.CurrentRows)
        ItemList.DisplayMember = "Name"
        ItemList.DataSource = View
        ' Uses the form's BindingContext for the same View that ItemList is bound to, so cm
        ' follows the list's selection.
        cm = CType(BindingContext(View), CurrencyManager)
        ' One menu entry per child type allowed under this parent and pane, with the type kept in
        ' the entry's Tag.
        For Each kind As RibbonItemTypeEnum In Kinds(ItemType, pane)
            AddHandler ContextMenuStrip1.Items.Add(kind.ToString).Click, AddressOf AddItem_Click
            ContextMenuStrip1.Items(ContextMenuStrip1.Items.Count - 1).Tag = kind
        Next
        ShowItem()
    End Sub

    ''' <summary>
    ''' 各类项目可以容纳的下级项目类型
    ''' </summary>
    Private Shared Function Kinds(ByVal owner As RibbonItemTypeEnum, ByVal pane As RibbonPaneEnum) As RibbonItemTypeEnum()
        ' For example, a Ribbon gets Tabs in the Left pane and ContextMenus in the Right pane, a
        ' Tab gets Groups, and a ToggleGroup gets ToggleButtons.
        Select Case owner
            Case RibbonItemTypeEnum.Ribbon
                If pane = RibbonPaneEnum.Right Then Return {RibbonItemTypeEnum.ContextMenu}
                Return {RibbonItemTypeEnum.Tab}
            Case RibbonItemTypeEnum.Tab
                Return {RibbonItemTypeEnum.Group}
            Case RibbonItemTypeEnum.ToggleGroup
                Return {RibbonItemTypeEnum.ToggleButton}
            Case RibbonItemTypeEnum.ContextMenu, RibbonItemTypeEnum.ContextCommandMenu
                Return {RibbonItemTypeEnum.ContextCommand, RibbonItemTypeEnum.ContextCommandMenu}
        End Select
        Dim list As New List(Of RibbonItemTypeEnum)
        For Each kind As RibbonItemTypeEnum In [Enum].GetValues(GetType(RibbonItemTypeEnum))
            Select Case kind
                ' The empty Case leaves out every structural item type.
                Case RibbonItemTypeEnum.Ribbon, RibbonItemTypeEnum.ApplicationMenu, RibbonItemTypeEnum.QAT, RibbonItemTypeEnum.ConfigBar, RibbonItemTypeEnum.Tab, RibbonItemTypeEnum.Group, RibbonItemTypeEnum.ContextMenu, RibbonItemTypeEnum.ContextCommand, RibbonItemTypeEnum.ContextCommandMenu
                ' ToggleGroup and ToolBar are offered only inside a Group.
                Case RibbonItemTypeEnum.ToggleGroup, RibbonItemTypeEnum.ToolBar
                    If owner = RibbonItemTypeEnum.Group Then list.Add(kind)
                Case Else
                    list.Add(kind)
            End Select
        Next
        Return list.ToArray
    End Function

    Private ReadOnly Property CurrentRow() As DataRow
        Get
            ' Position is -1 when the view is empty, and CurrentRow then returns Nothing.
            If cm.Position < 0 Then Return Nothing
            Return CType(cm.Current, DataRowView).Row
        End Get
    End Property

    Private Sub cm_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cm.PositionChanged
        ShowItem()
    End Sub

    ''' <summary>
    ''' 两个属性表显示所选项目的属性和事件
    ''' </summary>
    Private Sub ShowItem()
        ' With no current row, both grids are cleared and ShowCode disables txtCode.
        _sheet = If(CurrentRow Is Nothing, Nothing, Ribbon.Sheet(CurrentRow))
        PropertyGrid1.SelectedObject = _sheet
        PropertyGrid2.SelectedObject = _sheet
        ShowCode()
    End Sub

    ''' <summary>
    ''' 属性改变后写回所选项目的行；名称须唯一，否则恢复原名
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged, PropertyGrid2.PropertyValueChanged
        ' When Rename fails, the row still holds the old name, so the sheet takes it back from
        ' there.
        If e.ChangedItem.PropertyDescriptor.Name = "Name" AndAlso Not Ribbon.Rename(_sheet.DataRow, _sheet.Name) Then
            MessageBox.Show(Me, "名称不能为空，也不能与其他项目相同。", Text)
            _sheet.Name = CStr(_sheet.DataRow("Name"))
            PropertyGrid1.Refresh()
        End If
        ' The sheet is written to its row in every case, after any name has been restored.
        Ribbon.WriteSheet(_sheet, _sheet.DataRow)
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
        ' Blank when no event is selected or the event has no code yet.
        txtCode.Text = If(txtCode.Enabled AndAlso PropertyGrid2.SelectedGridItem.Value IsNot Nothing, PropertyGrid2.SelectedGridItem.Value.ToString, "")
        _showingCode = False
    End Sub

    ''' <summary>
    ''' 事件属性表中选中的事件属性，选中的不是事件时为 Nothing
    ''' </summary>
    Private Function CodeItem() As PropertyDescriptor
        Dim item As GridItem = PropertyGrid2.SelectedGridItem
        ' Only properties of type EventString count as events with code.
        If item Is Nothing OrElse item.PropertyDescriptor Is Nothing OrElse item.PropertyDescriptor.PropertyType IsNot GetType(EventString) Then Return Nothing
        Return item.PropertyDescriptor
    End Function

    Private Sub txtCode_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtCode.TextChanged
        Dim pd As PropertyDescriptor = CodeItem()
        ' Changes made by ShowCode itself, or made while no event row is selected, are not written
        ' back.
        If _showingCode OrElse pd Is Nothing Then Exit Sub
        ' Every keystroke is stored into the sheet and then into its row.
        pd.SetValue(_sheet, New EventString(txtCode.Text))
        Ribbon.WriteSheet(_sheet, _sheet.DataRow)
    End Sub

    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddItem.Click
        ContextMenuStrip1.Show(btnAddItem, 0, btnAddItem.Height)
    End Sub

    ''' <summary>
    ''' 在末尾加入所选类型的项目
    ''' </summary>
    Private Sub AddItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Ribbon.AddItem(ItemRow, ItemPane, CType(CType(sender, ToolStripItem).Tag, RibbonItemTypeEnum))
        ' The new item is taken to sort last in the view, so the last position selects it.
        cm.Position = cm.Count - 1
        ShowItem()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        If CurrentRow Is Nothing Then Exit Sub
        ' The copy goes under the same parent and pane, and is then selected as the last entry.
        Ribbon.CopyItem(CurrentRow, ItemRow, ItemPane)
        cm.Position = cm.Count - 1
        ShowItem()
    End Sub

    ''' <summary>
    ''' 移到：列出同类的其他上级项目，所选项目移到选中的那个
    ''' </summary>
    Private Sub btnMove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMove.Click
        If CurrentRow Is Nothing Then Exit Sub
        ContextMenuStrip2.Items.Clear()
        ' Lists every other item of the parent's own type, sorted by name, as a possible new
        ' parent.
        For Each row As DataRow In ItemsTable.Select("Type = " & CInt(ItemType), "Name")
            If row Is ItemRow Then Continue For
            AddHandler ContextMenuStrip2.Items.Add(CStr(row("Name"))).Click, AddressOf MoveTo_Click
            ContextMenuStrip2.Items(ContextMenuStrip2.Items.Count - 1).Tag = row
        Next
        ContextMenuStrip2.Show(btnMove, 0, btnMove.Height)
    End Sub

    Private Sub MoveTo_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' After the move the row no longer matches the View's filter, so it leaves the list, and
        ' ShowItem shows whatever item is now current.
        Ribbon.MoveItem(CurrentRow, CType(CType(sender, ToolStripItem).Tag, DataRow), ItemPane)
        ShowItem()
    End Sub

    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveUp.Click
        MoveBy(-1)
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMoveDown.Click
        MoveBy(1)
    End Sub

    Private Sub MoveBy(ByVal offset As Integer)
        Dim row As DataRow = CurrentRow
        If row Is Nothing Then Exit Sub
        Ribbon.MoveBy(row, offset)
        ' The View is sorted by Sort, so Find on the row's new Sort value returns its new index
        ' and the selection follows it.
        cm.Position = View.Find(row("Sort"))
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If CurrentRow Is Nothing Then Exit Sub
        Ribbon.DeleteItem(CurrentRow)
        ShowItem()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreview.Click
        ' Preview goes through the open ribbon designer; with no designer open the button does
        ' nothing.
        If frmRibbonDesigner.Designer IsNot Nothing Then frmRibbonDesigner.Designer.Preview()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' 确定保留所做的修改，否则功能区表恢复打开时的内容
    ''' </summary>
    Private Sub frmRibbonCollectionEditor_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' OK keeps every change made since the dialog opened; any other close rolls the table back
        ' to the baseline set in the constructor.
        If DialogResult = DialogResult.OK Then ItemsTable.AcceptChanges() Else ItemsTable.RejectChanges()
    End Sub
End Class
