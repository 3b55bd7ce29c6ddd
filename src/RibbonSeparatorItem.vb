' Separator entry for the designer that hides three properties from the grid: each is write-only,
' not browsable, marked OnlyForDesigner, and its setter ignores the value.
Option Compare Text
Imports System.ComponentModel

<CodeCategory("RibbonSeparator")> _
<HelpID("1120")> _
Friend Class RibbonSeparatorItem
	Inherits ToolbarButton

#Region "隐藏的公开属性"

	<Browsable(False)> _
	<OnlyForDesigner(True)> _
	Public WriteOnly Property LargeImage() As String
		Set(ByVal value As String)

		End Set
	End Property

	<Browsable(False)> _
	<OnlyForDesigner(True)> _
	Public WriteOnly Property SmallImage() As String
		Set(ByVal value As String)

		End Set
	End Property

	<Browsable(False)> _
	<OnlyForDesigner(True)> _
	Public WriteOnly Property TextImageRelation() As TextImageRelationEnum
		Set(ByVal value As TextImageRelationEnum)

		End Set
	End Property


#End Region


End Class
