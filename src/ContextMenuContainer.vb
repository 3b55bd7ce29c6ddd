Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

''' <summary>
''' Holds the shortcut menus. The ContextMenus setter is empty, so assigning it stores nothing.
''' </summary>
Friend Class ContextMenuContainer


#Region "属性"

    <Category("属性"), DisplayName("快捷菜单"), PropertyOrder(5), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public WriteOnly Property ContextMenus As Hashtable

        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region


End Class
