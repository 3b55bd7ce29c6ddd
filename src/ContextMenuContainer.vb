' Gives the property grid a single entry for all shortcut menus of a ribbon: ContextMenus reads
' the Right pane of the owner's ribbon row, beside the Left pane that RibbonHost uses for tabs.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

Friend Class ContextMenuContainer


#Region "属性"

    ''' <summary>
    ''' 功能区设计中的功能区，各快捷菜单是它右侧面板的下级项目
    ''' </summary>
    Friend Owner As Ribbon

    <Category("属性"), DisplayName("快捷菜单"), PropertyOrder(5), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property ContextMenus As Hashtable
        Get
            ' Owner must be set before this is read, or the call throws NullReferenceException;
            ' assigned values are ignored.
            Return Owner.Items(Owner.RibbonRow, RibbonPaneEnum.Right)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region


End Class
