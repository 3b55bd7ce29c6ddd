' Wraps a C1 RibbonSeparator so script code can set its text, and defines event data carrying such
' a wrapper.
Option Compare Text
Imports C1.Win.C1Ribbon

Namespace RibbonMenu
Public Class Separator
	Inherits RibbonItem

	''' <summary>
	''' Text writes straight through this field, so it must be assigned before Text is set.
	''' </summary>
	Friend RibbonSeparator As C1.Win.C1Ribbon.RibbonSeparator

	Public WriteOnly Property Text() As String
		Set(ByVal value As String)
			RibbonSeparator.Text = value
		End Set
	End Property

End Class

End Namespace

Public Class RibbonSeparatorEventArgs
	Friend Sub New(ByVal separator As RibbonMenu.Separator)
		_Separator = separator
	End Sub

	''' <summary>
	''' 获取或者设置分隔符
	''' </summary>
	Public ReadOnly Property Separator() As RibbonMenu.Separator
		Get
			Return _Separator
		End Get
	End Property

	Private _Separator As RibbonMenu.Separator
End Class
