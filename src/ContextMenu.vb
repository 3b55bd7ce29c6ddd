' Describes a top-level shortcut menu: an item entry handled by RibbonItemCollectionEditor, plus
' Popup and Closed scripts whose setters store into m_Popup and m_Closed. It derives from
' RibbonBase rather than RibbonItem, so it carries only the inherited name, type and data row,
' with no images, tooltip or mouse events.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Drawing.Design

''' <summary>
''' 表示快捷菜单
''' </summary>
<CodeCategory("ContextMenu")> _
Class ContextMenu
    Inherits RibbonBase

    Private m_Popup As EventString
    Private m_Closed As EventString

    <DisplayName("菜单项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(100)> _
    Public WriteOnly Property Items() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property


    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    HelpID("1329"), _
    Description("打开快捷菜单的时候执行。"), _
    PropertyOrder(2), IsEventProperty(True)> _
    Public WriteOnly Property Popup() As EventString
        Set(ByVal value As EventString)
            m_Popup = value
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    HelpID("1330"), _
    Description("关闭快捷菜单的时候执行。"), _
    PropertyOrder(3), IsEventProperty(True)> _
    Public WriteOnly Property Closed() As EventString
        Set(ByVal value As EventString)
            m_Closed = value
        End Set
    End Property
End Class
