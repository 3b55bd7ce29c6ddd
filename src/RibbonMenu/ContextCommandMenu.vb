' Context command that is itself a submenu: besides the inherited command properties it exposes
' its child links as a ContextCommandCollection, built once in the constructor.
Option Compare Text
Namespace RibbonMenu
Public Class ContextCommandMenu
	Inherits ContextCommand

	Private SubItems As ContextCommandCollection
	Private Menu As C1.Win.C1Command.C1CommandMenu

	Friend Sub New(ByVal Link As C1.Win.C1Command.C1CommandLink)
		MyBase.New(Link)
		' CType throws if the link's command is not a C1CommandMenu; ContextCommandCollection.Item
		' checks that type before calling this constructor.
		Menu = CType(Link.Command, C1.Win.C1Command.C1CommandMenu)
		SubItems = New ContextCommandCollection(Menu.CommandLinks)
	End Sub

	''' <summary>
	''' 获取或者设置下一级菜单
	''' </summary>
	''' <param name="ItemName"></param>
	''' <value></value>
	Default Public ReadOnly Property Item(ByVal ItemName As String) As Object
		Get
			' Delegates to the child collection, so an unknown name gives Nothing.
			Return SubItems(ItemName)
		End Get
	End Property

	''' <summary>
	''' 菜单项目集合
	''' </summary>
	Public ReadOnly Property Items() As ContextCommandCollection
		Get
			Return SubItems
		End Get
	End Property

End Class

End Namespace
