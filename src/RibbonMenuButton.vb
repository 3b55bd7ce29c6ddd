' Adds a caption and an arrow-visibility flag to RibbonDropDownItem; the flag starts True,
' agreeing with its DefaultValue.
Option Compare Text
Imports System.ComponentModel

<HelpID("1105")> _
<CodeCategory("RibbonMenuButton")> _
Friend Class RibbonMenuButton
	Inherits RibbonDropDownItem

	''' <summary>
	''' Backing field for the caption; Nothing until a value is set.
	''' </summary>
	Private _Text As String

#Region "公开属性"

	''' <summary>
	''' 获取或者设置按钮标题
	''' </summary>
	<PropertyOrder(1.1)> _
	<DisplayName("标题")> _
	<Category("属性")> _
	Public Property Text() As String
		Get
			Return _Text
		End Get
		Set(ByVal value As String)
			' Keeps the caption.
			_Text = value
		End Set
	End Property


	''' <summary>
	''' 获取或者设置一个值,该值指示工具栏按钮是否使用下拉箭头控件显示菜单。
	''' </summary>
	<PropertyOrder(1.2)> _
	<DisplayName("显示箭头")> _
	<DefaultValue(True)> _
	<Category("属性")> _
	Public Property ArrowVisible() As Boolean = True


#End Region

End Class
