' Describes a ribbon drop-down to the designer on top of RibbonTextBox, with attributes that set
' each property's category, display name and editor in the property grid. The list entries are not
' stored here: MenuItems reads them from the base class's Children table. The three EventString
' properties hold script text edited with CodeEditor.
Option Compare Text
Imports System.ComponentModel

<HelpID("1124")> _
<CodeCategory("RibbonFontComboBox")> _
Friend Class RibbonDropDown
	Inherits RibbonTextBox

#Region "公开属性"

	''' <summary>
	''' Browsable(False) keeps MaxLength out of the property grid.
	''' </summary>
	<Browsable(False)> _
	Public ReadOnly Property MaxLength() As Integer
		Get

		End Get
	End Property

	''' <summary>
	''' DefaultValue(8) only marks what the designer treats as unchanged; the auto-property itself
	''' starts at 0.
	''' </summary>
	<PropertyOrder(6.0R)> _
	<Category("属性")> _
	<DefaultValue(8)> _
	<DisplayName("最大下拉项目数")> _
	Public Property MaxDropDownItems() As Integer

	''' <summary>
	''' Items are edited through RibbonItemCollectionEditor; the getter lists them by name.
	''' </summary>
	<PropertyOrder(100.0R)> _
	<Category("属性")> _
	<DisplayName("菜单项目")> _
	<Editor(GetType(RibbonItemCollectionEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property MenuItems() As Hashtable
		Get
			' Returns the RibbonPaneEnum.Left entry of Children, a Hashtable reference, so the
			' collection editor works on the same table the base class holds and the setter has
			' nothing to store.
			Return Children(RibbonPaneEnum.Left)
		End Get
		Set(ByVal value As Hashtable)

		End Set
	End Property

#End Region

#Region "事件"

	''' <summary>
	''' 显示下拉列表后执行。
	''' </summary>
	<PropertyOrder(10.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("显示下拉列表后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property DropDown() As EventString

	''' <summary>
	''' 关闭下拉列表后执行。
	''' </summary>
	<PropertyOrder(11.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("关闭下拉列表后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property DropDownClosed() As EventString


	''' <summary>
	''' 选择不同项目后执行。
	''' </summary>
	<PropertyOrder(11.0R)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("选择不同项目后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property SelectedIndexChanged() As EventString


#End Region

End Class
