' Describes a ribbon progress bar to the designer: integer width, height, range and current value,
' plus a ValueChanged script. Height and Maximum get initializers that match their DefaultValue
' attributes.
Option Compare Text
Imports System.ComponentModel

<CodeCategory("RibbonProgressBar")> _
<HelpID("2039")> _
Friend Class RibbonProgressBar
	Inherits ToolbarButton

#Region "公开属性"

	<PropertyOrder(1.3)> _
	<Category("属性")> _
	<DisplayName("宽度")> _
	Public Property Width() As Integer


	''' <summary>
	''' Initialized to 12 so the starting value agrees with DefaultValue(12).
	''' </summary>
	<Category("属性")> _
	<DefaultValue(12)> _
	<DisplayName("高度")> _
	<PropertyOrder(1.301)> _
	Public Property Height() As Integer = 12


	<PropertyOrder(1.31)> _
	<Category("属性")> _
	<DisplayName("最小值")> _
	<DefaultValue(0)> _
	Public Property Minimum() As Integer

	<PropertyOrder(1.32)> _
	<DefaultValue(100)> _
	<Category("属性")> _
	<DisplayName("最大值")> _
	Public Property Maximum() As Integer = 100

	''' <summary>
	''' Not clamped here: setting 150 while Maximum is 100 keeps 150.
	''' </summary>
	<PropertyOrder(1.4)> _
	<DefaultValue(0)> _
	<Category("属性")> _
	<DisplayName("初始值")> _
	Public Property Value() As Integer

#End Region

#Region "事件处理"

	''' <summary>
	''' 当前值改变后执行。
	''' </summary>
	<PropertyOrder(0.3)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("当前值改变后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property ValueChanged() As EventString


#End Region

#Region "隐藏的公开属性"

	''' <summary>
	''' Write-only and not browsable; the setter ignores its value.
	''' </summary>
	<Browsable(False)> _
	Public WriteOnly Property LargeImage() As String
		Set(ByVal value As String)

		End Set
	End Property

#End Region

End Class
