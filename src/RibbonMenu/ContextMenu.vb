Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing context menu, as handed out by ContextMenuCollection and ContextMenuEventArgs.
''' </summary>
Public Class ContextMenu

	''' <summary>
	''' The menu this object stands for; ContextMenuCollection sets it.
	''' </summary>
	Friend Menu As C1ContextMenu

	''' <summary>
	''' 获取指定名称的菜单项目，没有时返回 Nothing
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Name As String) As Object
		Get
			Return Items(Name)
		End Get
	End Property

	''' <summary>
	''' 菜单项目集合
	''' </summary>
	Public ReadOnly Property Items() As ContextCommandCollection
		Get
			Return New ContextCommandCollection(Menu.CommandLinks)
		End Get
	End Property

End Class
End Namespace
