Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Context menus reached by index or by name.
''' </summary>
Public Class ContextMenuCollection
	Implements IEnumerable


	''' <summary>
	''' Keyed by menu name. Dictionary keys are unique and compared by the dictionary's comparer;
	''' Option Compare Text does not change that. Dictionary promises no order, so index positions
	''' are not a stable identity. These are the main window's context menus, held by
	''' RibbonCreateor's HolderBar.
	''' </summary>
	Private Menus As Dictionary(Of String, C1ContextMenu) = FriendProperties.C1ContextMenus

#Region " Properties "

	''' <summary>
	''' 获取Ribbon的功能区数量
	''' </summary>
	Public ReadOnly Property Count() As Integer
		Get
			Return Menus.Count
		End Get
	End Property

	''' <summary>
	''' 获取指定索引的菜单
	''' </summary>
	Default Public ReadOnly Property Items(ByVal Index As Integer) As ContextMenu
		Get
			Return New ContextMenu With {.Menu = Menus.Values.ElementAt(Index)}
		End Get
	End Property

	''' <summary>
	''' 获取指定名称的菜单
	''' </summary>
	Default Public ReadOnly Property Items(ByVal Name As String) As ContextMenu
		Get
			If Not Menus.ContainsKey(Name) Then Return Nothing
			Return New ContextMenu With {.Menu = Menus(Name)}
		End Get
	End Property

#End Region

#Region " IEnumerable Members "

	''' <summary>
	''' Implements <c>GetEnumerator</c> from interface <see cref="IEnumerable"/>.
	''' </summary>
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return New ContextMenuEnumerator(Me)
	End Function

#End Region
End Class

End Namespace
