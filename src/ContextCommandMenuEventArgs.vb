' Event data wrapping one RibbonMenu.ContextCommandMenu, set once by the Friend constructor and
' exposed read-only through CommandMenu afterwards.
Option Compare Text
Public Class ContextCommandMenuEventArgs
	Private _CommandMenu As RibbonMenu.ContextCommandMenu

	Friend Sub New(ByVal commandMenu As RibbonMenu.ContextCommandMenu)
		_CommandMenu = commandMenu
	End Sub

	''' <summary>
	''' 获取或者设置菜单
	''' </summary>
	Public ReadOnly Property CommandMenu() As RibbonMenu.ContextCommandMenu
		Get
			Return _CommandMenu
		End Get
	End Property

End Class
