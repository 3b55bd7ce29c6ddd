' Adds a caption, kept in a private field and shown under 属性, to the ToolbarButton base.
Option Compare Text
Imports System.ComponentModel

<CodeCategory("RibbbonSubtotalModeList")> _
Friend Class RibbonSubtotalModeList
	Inherits ToolbarButton

	Private _Text As String

	<PropertyOrder(1.1)> _
	<Category("属性")> _
	<DisplayName("标题")> _
	Public Property Text() As String
		Get
			Return _Text
		End Get
		Set(ByVal value As String)
			' Keeps the caption.
			_Text = value
		End Set
	End Property

End Class
