' Describes a ribbon tab to the designer: caption, icon, tooltip, enabled and visible flags, the
' groups it holds, and scripts for select, deselect, double-click and mouse enter or leave. Groups
' come from the base class's left-pane Children table instead of being stored here. DoubleClick is
' kept out of the grid with Browsable(False). MouseLeave has its own backing field; the other
' properties are auto-implemented.
Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design

<HelpID("1086")> _
<CodeCategory("RibbonTab")> _
Friend Class RibbonTab
	Inherits RibbonItem2

	''' <summary>
	''' Backing store for the MouseLeave script; Nothing until assigned.
	''' </summary>
	Private _MouseLeave As EventString

#Region "属性公开"

	<PropertyOrder(2.0R)> _
	<Category("属性")> _
	<DisplayName("标题")> _
	Public Property Text() As String

	''' <summary>
	''' Holds the image as a String chosen through ImageSelector.
	''' </summary>
	<PropertyOrder(3.0R)> _
	<Category("属性")> _
	<DisplayName("图标")> _
	<Description("一个16*16尺寸的图标，或者对应大小的图片。")> _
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
	''' Starts True, like its DefaultValue, so a new tab is visible.
	''' </summary>
	<PropertyOrder(6.0R)> _
	<Category("属性")> _
	<DisplayName("可见")> _
	<DefaultValue(True)> _
	Public Property Visible() As Boolean = True

	<PropertyOrder(7.0R)> _
	<Category("属性")> _
	<DisplayName("功能组")> _
	<Editor(GetType(RibbonItemCollectionEditor), GetType(UITypeEditor))> _
	Public Property Items() As Hashtable
		Get
			' Returns the base class's left-pane Hashtable itself, so the collection editor
			' changes that table directly and the empty setter has nothing to keep.
			Return Children(RibbonPaneEnum.Left)
		End Get
		Set(ByVal value As Hashtable)

		End Set
	End Property

#End Region

#Region "事件公开"

	''' <summary>
	''' 选择功能区后执行。
	''' </summary>
	<PropertyOrder(1.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("选择功能区后执行。")> _
	<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
	Public Property SelectTab() As EventString


	''' <summary>
	''' 离开功能区后执行。
	''' </summary>
	<PropertyOrder(2.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("离开功能区后执行。")> _
	<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
	Public Property DeselectTab() As EventString

	''' <summary>
	''' 双击功能区的时候执行。
	''' </summary>
	<PropertyOrder(3.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("双击功能区的时候执行。")> _
	<Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
	<Browsable(False)> _
	Public Property DoubleClick() As EventString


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
			' Returns the stored script text, or Nothing if none was set.
			Return _MouseLeave
		End Get
		Set(ByVal value As EventString)
			' Keeps the script text.
			_MouseLeave = value
		End Set
	End Property


#End Region

End Class
