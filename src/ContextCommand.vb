' Describes one context-menu command as designer properties: title, 16×16 image, tooltip, enabled,
' visible, checked and auto-toggle flags, a separator flag, and Click and CheckedChanged scripts.
' Each property is write-only, and its setter copies the value into the matching m_ field. The
' attributes drive the property grid: Category groups the entries, DisplayName gives the caption,
' DefaultValue marks the value shown as unchanged, and Editor picks ImageSelector or CodeEditor as
' the dropdown editor. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Design

''' <summary>
''' 表示上下文菜单中项目或子菜单中项目
''' </summary>
<CodeCategory("ContextCommand")> _
Class ContextCommand
    Inherits RibbonBase

    Private m_Text As String
    Private m_Image As String
    Private m_ToolTip As String
    Private m_Enabled As Boolean
    Private m_Visible As Boolean
    Private m_Checked As Boolean
    Private m_CheckAutoToggle As Boolean
    Private m_Delimiter As Boolean
    Private m_CheckedChanged As EventString
    Private m_Click As EventString

    ''' <summary>
    ''' 获取或设置标题
    ''' </summary>
    <DisplayName("标题"), Category("属性"), PropertyOrder(2)> _
    Public WriteOnly Property Text() As String
        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property

    ''' <summary>
    ''' Editor(ImageSelector) replaces the grid's plain text box with ImageSelector, but the value
    ''' stored in m_Image is still a String.
    ''' </summary>
    <DisplayName("图标"), Category("属性"), Description("一个16*16尺寸的图标，或者对应大小的图片。"), Editor(GetType(ImageSelector), GetType(UITypeEditor)), PropertyOrder(3)> _
    Public WriteOnly Property Image() As String
        Set(ByVal value As String)
            m_Image = value
        End Set
    End Property

    <DisplayName("提示"), Category("属性"), PropertyOrder(4)> _
    Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)
            m_ToolTip = value
        End Set
    End Property

    <DisplayName("可用"), Category("属性"), PropertyOrder(7), DefaultValue(True)> _
    Public WriteOnly Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            m_Enabled = value
        End Set
    End Property

    <DisplayName("可见"), Category("属性"), PropertyOrder(8), DefaultValue(True)> _
    Public WriteOnly Property Visible() As Boolean
        Set(ByVal value As Boolean)
            m_Visible = value
        End Set
    End Property

    <DisplayName("选中"), Category("属性"), PropertyOrder(9), Description("是否在菜单项目左侧显示选中标记。"), DefaultValue(False)> _
    Public WriteOnly Property Checked() As Boolean
        Set(ByVal value As Boolean)
            m_Checked = value
        End Set
    End Property

    <DisplayName("自动选中"), Category("属性"), PropertyOrder(10), Description("单击菜单项目，是否自动切换其选中状态。"), DefaultValue(False)> _
    Public WriteOnly Property CheckAutoToggle() As Boolean
        Set(ByVal value As Boolean)
            m_CheckAutoToggle = value
        End Set
    End Property

    <DisplayName("显示分割线"), Category("属性"), PropertyOrder(11), DefaultValue(False)> _
    Public WriteOnly Property Delimiter() As Boolean
        Set(ByVal value As Boolean)
            m_Delimiter = value
        End Set
    End Property

    ''' <summary>
    ''' ContextCommandMenu shadows this property with a hidden one that returns Nothing, so the
    ''' Click script takes effect only on plain menu items, not on submenus.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    Description("单击菜单项目后执行。"), _
    HelpID("1331"), _
    PropertyOrder(0.1), IsEventProperty(True)> _
    Public WriteOnly Property Click() As EventString
        Set(ByVal value As EventString)
            m_Click = value
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    Description("选中状态改变后执行。"), _
    HelpID("1332"), _
    PropertyOrder(0.2), IsEventProperty(True)> _
    Public WriteOnly Property CheckedChanged() As EventString
        Set(ByVal value As EventString)
            m_CheckedChanged = value
        End Set
    End Property
End Class
