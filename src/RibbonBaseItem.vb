' Common base for ribbon parts that need a tooltip, enabled and visible flags, a child collection,
' and mouse-enter and mouse-leave scripts. QuickAccessToolbar and HiddenRibbonItem build on it,
' and both redeclare some of these members to hide them from the grid.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Friend Class RibbonBaseItem

    Inherits RibbonItem2

#Region "属性"

    <Category("属性"), DisplayName("提示"), PropertyOrder(2)> _
    Public Property ToolTip As String

    ''' <summary>
    ''' Enabled and Visible start True through their initializers, which agrees with their
    ''' DefaultValue(True) attributes.
    ''' </summary>
    <Category("属性"), DisplayName("可用"), PropertyOrder(3), DefaultValue(True)> _
    Public Property Enabled As Boolean = True


    <Category("属性"), DisplayName("可见"), PropertyOrder(4), DefaultValue(True)> _
    Public Property Visible As Boolean = True


    ''' <summary>
    ''' The setter ignores its value; the getter returns Children(RibbonPaneEnum.Left) on each read.
    ''' </summary>
    <Category("属性"), DisplayName("项目"), PropertyOrder(5), Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
    Public Property Items As Hashtable
        Get
            Return Children(RibbonPaneEnum.Left)
        End Get
        Set(ByVal value As Hashtable)
        End Set
    End Property
#End Region

#Region "事件"
    <Category("事件"), IsEventProperty(True), Description("鼠标进入的时候执行。"), PropertyOrder(1), Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseEnter As EventString

    ''' <summary>
    ''' The script is stored in _MouseLeave.
    ''' </summary>
    <Category("事件"), IsEventProperty(True), Description("鼠标离开的时候执行。"), PropertyOrder(2), Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    Public Property MouseLeave As EventString
        Get
            Return _MouseLeave
        End Get
        Set(ByVal value As EventString)
            _MouseLeave = value
        End Set
    End Property

#End Region

#Region "Private"
    Private mToolTip As String
    Private mEnabled As Boolean
    Private mVisible As Boolean

    Private mMouseEnter As EventString
    ''' <summary>
    ''' MouseLeave's explicit accessors read and write this field. An auto-property cannot be used
    ''' here, because its generated backing field would also be named _MouseLeave.
    ''' </summary>
    Private _MouseLeave As EventString

#End Region


End Class
