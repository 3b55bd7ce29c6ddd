' Specializes RibbonDropDownItem into the start menu. It replaces several inherited members with
' hidden read-only versions that return fixed values: the name 开始菜单, always enabled, automatic
' text/image layout, no images and no auto-hidden text. It adds a dropdown width, a recent-file
' count, right and bottom pane item entries, and a DoubleClick script that is kept hidden from the
' grid.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Collections
Imports System.Drawing.Design

''' <summary>
''' 表示开始菜单
''' </summary>
<HelpID("1092")> _
Class RibbonApplicationMenu
    Inherits RibbonDropDownItem

    Private m_DropdownWidth As Integer
    Private m_DoubleClick As EventString
    Private m_RecentFiles As Integer

    ''' <summary>
    ''' Overloads with the same signature hides RibbonBase's write-only Name. Code typed as
    ''' RibbonApplicationMenu reads this constant, while a RibbonBase reference still sees the base
    ''' setter.
    ''' </summary>
    <Browsable(False)> _
    Public Overloads ReadOnly Property Name() As String
        Get
            Return "开始菜单"
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property Enabled() As Boolean
        Get
            Return True
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property TextImageRelation() As TextImageRelationEnum
        Get
            Return TextImageRelationEnum.Automatic
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property LargeImage() As String
        Get
            Return Nothing
        End Get
    End Property

    <Browsable(False)> _
    Public Overloads ReadOnly Property SmallImage() As String
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' This overrides the Overridable base property, so even calls through a RibbonItem reference
    ''' return False and discard assignments. For example, setting AutoHideText = True and reading
    ''' it back gives False.
    ''' </summary>
    <Browsable(False)> _
    Public Overrides Property AutoHideText() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    <DisplayName("下拉宽度"), Category("属性"), DefaultValue(400), PropertyOrder(90)> _
    Public WriteOnly Property DropdownWidth() As Integer
        Set(ByVal value As Integer)
            m_DropdownWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Auto-implemented with its own hidden backing field. DefaultValue(6) only tells the grid
    ''' which value counts as default; it does not initialize the property.
    ''' </summary>
    <DisplayName("最近文件个数"), Description("在开始菜单右侧显示最近打开过文件的个数"), DefaultValue(6), PropertyOrder(91), Category("属性")> _
    Public Property RecentFiles() As Integer

    <DisplayName("右侧项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(102)> _
    Public WriteOnly Property RightPaneItems() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property

    <DisplayName("底部项目"), Category("属性"), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor)), PropertyOrder(103)> _
    Public WriteOnly Property BottomPaneItems() As Hashtable
        Set(ByVal value As Hashtable)
        End Set
    End Property

    <Editor(GetType(CodeEditor), GetType(UITypeEditor)), _
    Category("事件"), _
    Description("双击鼠标后执行。"), _
    Browsable(False), _
    PropertyOrder(6), IsEventProperty(True)> _
    Public WriteOnly Property DoubleClick() As EventString
        Set(ByVal value As EventString)
            m_DoubleClick = value
        End Set
    End Property
End Class
