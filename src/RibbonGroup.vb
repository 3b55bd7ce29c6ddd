' Describes a ribbon group to the designer: its caption, collapsed-state icon, tooltip, enabled
' and visible flags, whether it shows a launcher button, and scripts for the launcher click and
' mouse enter or leave. Child items are not kept in this class but read from the base class's
' left-pane Children table. MouseLeave has an explicit backing field; the other properties are
' auto-implemented.
Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design

<HelpID("1089")> _
<CodeCategory("RibbonGroup")> _
Friend Class RibbonGroup
	Inherits RibbonItem2

	''' <summary>
	''' Backing store for the MouseLeave script; Nothing until the designer assigns one.
	''' </summary>
	Private _MouseLeave As EventString

#Region "属性公开"

	<PropertyOrder(1.1)> _
	<Category("属性")> _
	<DisplayName("标题")> _
	Public Property Text() As String

	<PropertyOrder(3.0R)> _
	<Category("属性")> _
	<DisplayName("图标")> _
	<Description("一个16*16尺寸的图标，或者对应大小的图片，该图标在分组处于收缩状态时显示。")> _
	<Editor(GetType(ImageSelector), GetType(UITypeEditor))> _
	Public Property Image() As String

	<PropertyOrder(4.0R)> _
	<Category("属性")> _
	<DisplayName("提示")> _
	Public Property ToolTip() As String

	''' <summary>
	''' Initialized to True so the starting value agrees with DefaultValue(True).
	''' </summary>
	<PropertyOrder(5.0R)> _
	<Category("属性")> _
	<DisplayName("可用")> _
	<DefaultValue(True)> _
	Public Property Enabled() As Boolean = True

	''' <summary>
	''' Starts True, the same as its DefaultValue, so a new group is visible.
	''' </summary>
	<PropertyOrder(6.0R)> _
	<Category("属性")> _
	<DisplayName("可见")> _
	<DefaultValue(True)> _
	Public Property Visible() As Boolean = True

	<PropertyOrder(7.0R)> _
	<Category("属性")> _
	<DisplayName("项目")> _
	<Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
	Public Property Items() As Hashtable
		Get
			' Hands back the base class's left-pane table itself, so edits made through the
			' collection editor land in Children and the empty setter needs no copy.
			Return Children(RibbonPaneEnum.Left)
		End Get
		Set(ByVal value As Hashtable)

		End Set
	End Property


	''' <summary>
	''' No initializer and no DefaultValue, so the launcher flag starts False.
	''' </summary>
	<PropertyOrder(9.0R)> _
	<Category("属性")> _
	<DisplayName("显示对话按钮")> _
	Public Property HasLauncherButton() As Boolean


#End Region

#Region "事件公开"

	''' <summary>
	''' 单击对话按钮后执行
	''' </summary>
	<PropertyOrder(0.1)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("单击对话按钮后执行")> _
	<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
	Public Property DialogLauncherClick() As EventString

	''' <summary>
	''' 鼠标进入的时候执行。
	''' </summary>
	<PropertyOrder(4.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("鼠标进入的时候执行。")> _
	<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
	Public Property MouseEnter() As EventString

	''' <summary>
	''' 鼠标离开的时候执行。
	''' </summary>
	<PropertyOrder(5.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("鼠标离开的时候执行。")> _
	<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
	Public Property MouseLeave() As EventString
		Get
			' Returns the stored script text, or Nothing if none was ever set.
			Return _MouseLeave
		End Get
		Set(ByVal value As EventString)
			' Keeps the script text.
			_MouseLeave = value
		End Set
	End Property


#End Region

End Class
