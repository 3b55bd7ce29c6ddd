' Describes a toggle group to the designer: one flag for letting every button be up, starting
' False as its DefaultValue says, and a script run when a button's state changes.
Option Compare Text
Imports System.ComponentModel

<HelpID("1128")> _
<CodeCategory("RibbonToggleGroup")> _
Friend Class RibbonToggleGroup
	Inherits RibbonBaseItem

	''' <summary>
	''' Backing store for the PressedButtonChanged script; Nothing until assigned.
	''' </summary>
	Private _PressedButtonChanged As EventString

#Region "公开属性"

	''' <summary>
	''' 获取或者设置一个值,该值指示在ToggleButton按钮中，是否允许通过单击某一按钮，使整个组所有按钮都回到up状态。
	''' </summary>
	<Category("属性")> _
	<Description("是否允许通过单击分组栏某一按钮，使其弹起。")> _
	<DefaultValue(False)> _
	<DisplayName("可单击弹起")> _
	<PropertyOrder(1.2)> _
	Public Property AllowAllButtonsUp() As Boolean


#End Region

#Region "事件"

	''' <summary>
	''' 某一个状态按钮的状态改变后执行。
	''' </summary>
	<PropertyOrder(0.01)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("某一个状态按钮的状态改变后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property PressedButtonChanged() As EventString
		Get
			' Returns the stored script text unchanged.
			Return _PressedButtonChanged
		End Get
		Set(ByVal value As EventString)
			' Keeps the script text.
			_PressedButtonChanged = value
		End Set
	End Property


#End Region

End Class
