' Gives the property grid one 功能区 entry for the ribbon's tabs. As in ContextMenuCollection, the
' setter is empty and the entry opens RibbonItemCollectionEditor.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Collections

''' <summary>
''' 一个功能区集合
''' </summary>
Public Class RibbonTabCollection

    <DisplayName("功能区"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(5)> _
    Public WriteOnly Property Tabs() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property

End Class
