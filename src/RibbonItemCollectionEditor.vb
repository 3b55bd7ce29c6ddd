Option Compare Text

''' <summary>
''' Property-grid editor named on the Items, Tabs, ContextMenus, MenuItems and pane properties of
''' the ribbon designer's item sheets: edits the collection's items in the standard collection dialog.
''' </summary>
Friend Class RibbonItemCollectionEditor
    Inherits System.ComponentModel.Design.CollectionEditor

    Public Sub New(ByVal type As Type)
        MyBase.New(type)
    End Sub
End Class
