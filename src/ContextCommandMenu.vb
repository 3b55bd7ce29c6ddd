' Extends ContextCommand into a submenu. It adds a child-item entry edited through
' RibbonItemCollectionEditor, plus Popup and Closed scripts stored in m_Popup and m_Closed, and it
' hides the inherited Click script from the grid.
Option Compare Text

Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' 表示上下文菜单中子菜单
''' </summary>
<CodeCategory("ContextCommandMenu")> _
Class ContextCommandMenu
    Inherits ContextCommand

    Private m_Popup As EventString
    Private m_Closed As EventString

    ''' <summary>
    ''' The setter body is empty, so this class keeps no assigned Hashtable; the grid entry opens
    ''' RibbonItemCollectionEditor for the child items.
    ''' </summary>
    <DisplayName("子菜单项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(100)> _
    Public WriteOnly Property Items() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    HelpID("1335"), _
    Description("展开菜单的时候执行。"), _
    PropertyOrder(3), IsEventProperty(True)> _
    Public WriteOnly Property Popup() As EventString
        Set(ByVal value As EventString)
            m_Popup = value
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    HelpID("1336"), _
    Description("关闭菜单的时候执行。"), _
    PropertyOrder(4), IsEventProperty(True)> _
    Public WriteOnly Property Closed() As EventString
        Set(ByVal value As EventString)
            m_Closed = value
        End Set
    End Property

    ''' <summary>
    ''' Click事件仅适用于菜单项，与子菜单无关
    ''' </summary>
    <Browsable(False)> _
    Public Shadows Property Click() As EventString
        Get
            ' Shadows hides ContextCommand.Click by name. Through a ContextCommandMenu reference,
            ' reads give Nothing and writes are dropped, but a ContextCommand-typed reference
            ' still reaches the base setter.
            Return Nothing
        End Get
        Set(ByVal value As EventString)

        End Set
    End Property
End Class
