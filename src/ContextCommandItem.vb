' Describes one context-menu command as a design-time property bag. Title, 16x16 icon, tooltip,
' enabled, visible and check settings sit under the property category, and the Click and
' CheckedChanged scripts sit under the event category. The Editor attributes send Image to
' ImageSelector and both scripts to CodeEditor when they are edited in a property grid.
' PropertyOrder fixes the order in which they appear. ContextCommandMenuItem builds on this class
' to add a submenu.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
<CodeCategory("ContextCommand")> _
Friend Class ContextCommandItem
    Inherits RibbonItem2


#Region "属性"
    <Category("属性"), DisplayName("标题"), PropertyOrder(2)> _
    Public Property Text As String


    <Category("属性"), DisplayName("图标"), PropertyOrder(3), Description("一个16*16尺寸的图标，或者对应大小的图片。"), Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
    Public Property Image As String


    <Category("属性"), DisplayName("提示"), PropertyOrder(4)> _
    Public Property ToolTip As String

    ''' <summary>
    ''' The initializer sets True at construction, which matches DefaultValue(True), so a new
    ''' command starts enabled and the grid shows the value as unchanged.
    ''' </summary>
    <Category("属性"), DisplayName("可用"), PropertyOrder(7), DefaultValue(True)> _
    Public Property Enabled As Boolean = True

    <Category("属性"), DisplayName("可见"), PropertyOrder(8), DefaultValue(True)> _
    Public Property Visible As Boolean = True

    <Category("属性"), DisplayName("选中"), DefaultValue(False), Description("是否在菜单项目左侧显示选中标记。"), PropertyOrder(9)> _
    Public Property Checked As Boolean


    ''' <summary>
    ''' This flag is kept apart from Checked: by its description, a click flips the check mark only
    ''' when this flag is True.
    ''' </summary>
    <Category("属性"), DisplayName("自动选中"), DefaultValue(False), PropertyOrder(10), Description("单击菜单项目，是否自动切换其选中状态。")> _
    Public Property CheckAutoToggle As Boolean


    <Category("属性"), DisplayName("显示分割线"), DefaultValue(False), PropertyOrder(11)> _
    Public Property Delimiter As Boolean

#End Region

#Region "事件"

    <Category("事件"), IsEventProperty(True), Description("单击菜单项目后执行。"), HelpID("1331"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(0.1)> _
    Public Property Click As EventString

    ''' <summary>
    ''' The script is kept in _CheckedChanged.
    ''' </summary>
    <Category("事件"), HelpID("1332"), Editor(GetType(CodeEditor), GetType(UITypeEditor)), PropertyOrder(0.2), Description("选中状态改变后执行。"), IsEventProperty(True)> _
    Public Property CheckedChanged As EventString
        Get
            Return _CheckedChanged
        End Get
        Set(ByVal value As EventString)
            _CheckedChanged = value
        End Set
    End Property

#End Region

#Region "Private"
    Private mText As String
    Private mImage As String
    Private mToolTip As String
    Private mEnabled As Boolean
    Private mVisible As Boolean
    Private mChecked As Boolean
    Private mCheckAutoToggle As Boolean
    Private mDelimiter As Boolean
    ''' <summary>
    ''' CheckedChanged has hand-written accessors because of this field: VB would name an
    ''' auto-property's hidden backing field _CheckedChanged, which would clash with this
    ''' declaration.
    ''' </summary>
    Private _CheckedChanged As EventString
    Private mClick As EventString
#End Region
End Class
