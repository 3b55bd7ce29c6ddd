' Event data holding one RibbonMenu.ContextMenu, assigned by the Friend constructor and returned
' as given by ContextMenu.
Option Compare Text
Public Class ContextMenuEventArgs
	Private _ContextMenu As RibbonMenu.ContextMenu

	Friend Sub New(ByVal contextMenu As RibbonMenu.ContextMenu)
		_ContextMenu = contextMenu
	End Sub

	''' <summary>
	''' 获取或者设置菜单。
	''' </summary>
	Public ReadOnly Property ContextMenu() As RibbonMenu.ContextMenu
		Get
			Return _ContextMenu
		End Get
	End Property
End Class
