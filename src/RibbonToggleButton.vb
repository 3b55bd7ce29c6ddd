' Describes a toggle button to the designer on top of RibbonButton2: a pressed flag, a group name,
' and a PressedChanged script. Pressed starts False, agreeing with its DefaultValue. This class
' only stores GroupName; nothing here releases other buttons in the same group.
Option Compare Text
Imports System.ComponentModel

<HelpID("1110")> _
<CodeCategory("RibbonToggleButton")> _
Friend Class RibbonToggleButton
	Inherits RibbonButton2

	''' <summary>
	''' Backing store for the PressedChanged script; Nothing until assigned.
	''' </summary>
	Private _PressedChanged As EventString

#Region "公开属性"

	''' <summary>
	''' 获取或者设置一个值,该值指示切换按钮是否处于按下状态。
	''' </summary>
	<DefaultValue(False)> _
	<PropertyOrder(1.2)> _
	<Category("属性")> _
	<DisplayName("按下")> _
	<Description("ToggleButton有两个状态，分别是按下和按起，此属性决定按钮是否处于按下状态。")> _
	Public Property Pressed() As Boolean


	''' <summary>
	''' 表示包含某一项目的状态按钮分组组名。分组名相同的状态按钮，任何时候只能有一个处于按下状态。
	''' </summary>
	<PropertyOrder(1.202)> _
	<Category("属性")> _
	<DisplayName("所属分组名")> _
	<Description("分组名相同的状态按钮，在同一时候只能有一个被按下，也就是说，按下其中一个按钮，之前被按下的按钮将自动弹起")> _
	Public Property GroupName() As String


#End Region

#Region "事件"

	''' <summary>
	''' 按钮状态(按下或按起)改变后执行。
	''' </summary>
	<PropertyOrder(1.1)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("按钮状态(按下或按起)改变后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property PressedChanged() As EventString
		Get
			' Returns the stored script text, or Nothing if none was set.
			Return _PressedChanged
		End Get
		Set(ByVal value As EventString)
			' Keeps the script text.
			_PressedChanged = value
		End Set
	End Property


#End Region

End Class
