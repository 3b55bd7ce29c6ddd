Option Compare Text
Imports System.ComponentModel

''' <summary>
''' Property-grid editor named on the Items, Tabs, ContextMenus, MenuItems and pane properties of
''' the ribbon designer's item sheets: edits the items of the sheet's pane in frmRibbonCollectionEditor.
''' </summary>
Friend Class RibbonItemCollectionEditor
    Inherits System.ComponentModel.Design.CollectionEditor

    Public Sub New(ByVal type As Type)
        MyBase.New(type)
    End Sub

    ''' <summary>
    ''' 右侧项目和快捷菜单位于右侧面板，底部项目位于底部面板，其余位于左侧面板；编辑后功能区设计的树随之更新。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' The property name chooses the pane; every other name edits the left pane.
        Dim pane As RibbonPaneEnum = RibbonPaneEnum.Left
        Select Case context.PropertyDescriptor.Name
            Case "RightPaneItems", "ContextMenus" : pane = RibbonPaneEnum.Right
            Case "BottomPaneItems" : pane = RibbonPaneEnum.Bottom
        End Select
        Dim parent As DataRow
        ' RibbonHost and ContextMenuContainer use their owner's RibbonRow. Any other instance is
        ' cast to RibbonItem2.
        If TypeOf context.Instance Is RibbonHost Then
            parent = CType(context.Instance, RibbonHost).Owner.RibbonRow
        ElseIf TypeOf context.Instance Is ContextMenuContainer Then
            parent = CType(context.Instance, ContextMenuContainer).Owner.RibbonRow
        Else
            parent = CType(context.Instance, RibbonItem2).DataRow
        End If
        Dim name As String = CStr(parent("Name"))
        ' For the two containers, the tree is reloaded by a fixed name instead of the row's name.
        If TypeOf context.Instance Is RibbonHost Then name = "Tabs"
        If TypeOf context.Instance Is ContextMenuContainer Then name = "ContextMenus"
        ' The dialog edits the rows of the parent directly; its result is not read.
        Using f As New frmRibbonCollectionEditor(parent, pane)
            f.ShowDialog()
        End Using
        If frmRibbonDesigner.Designer IsNot Nothing Then frmRibbonDesigner.Designer.LoadTree(name)
        ' The same value object is returned, because the edits went to the data rows and not to
        ' the collection.
        Return value
    End Function
End Class
