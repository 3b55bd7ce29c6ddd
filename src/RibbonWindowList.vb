Option Compare Text
Imports System.ComponentModel

''' <summary>
''' Window list item. It adds only a caption to the toolbar button settings.
''' </summary>
<CodeCategory("RibbonWindowList")> _
Friend Class RibbonWindowList
	Inherits ToolbarButton

	Private _Text As String

	<PropertyOrder(1.1)> _
	<Category("属性")> _
	<DisplayName("标题")> _
	Public WriteOnly Property Text() As String
		Set(ByVal value As String)
			' The caption is write-only and is kept for use inside this class.
			_Text = value
		End Set
	End Property

End Class
