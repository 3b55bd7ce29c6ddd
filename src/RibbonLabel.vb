' Ribbon label for the designer: a caption, plus a write-only LargeImage hidden from the grid
' whose setter discards what it receives.
Option Compare Text
Imports System.ComponentModel

<HelpID("1116")> _
<CodeCategory("RibbonLabel")> _
Friend Class RibbonLabel
	Inherits ToolbarButton

#Region "公开属性"


	<PropertyOrder(1.1)> _
	<Category("属性")> _
	<DisplayName("标题")> _
	Public Property Text() As String

	<Browsable(False)> _
	Public WriteOnly Property LargeImage() As String
		Set(ByVal value As String)

		End Set
	End Property

#End Region

End Class
