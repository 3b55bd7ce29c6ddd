Option Compare Text

''' <summary>
''' Property-grid editor named on the Items, Tabs, ContextMenus, MenuItems and pane properties of
''' the ribbon designer's item sheets.
''' </summary>
Friend Class RibbonItemCollectionEditor
    Inherits System.Drawing.Design.UITypeEditor
End Class
