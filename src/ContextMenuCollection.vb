' Gives the property grid one 快捷菜单 entry for the set of shortcut menus; its setter is empty, and
' the entry opens RibbonItemCollectionEditor.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Drawing.Design

''' <summary>
''' 表示一个快捷菜单的集合
''' </summary>
Public Class ContextMenuCollection
    <DisplayName("快捷菜单"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(5)> _
    Public WriteOnly Property ContextMenus() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property
End Class
