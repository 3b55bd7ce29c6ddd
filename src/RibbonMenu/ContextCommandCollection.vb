Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of a menu's command links. Items are returned as Object, so callers cast
''' them.
''' </summary>
Public Class ContextCommandCollection
	Implements IEnumerable

	''' <summary>
	''' The wrapped link list that index, name and Count refer to.
	''' </summary>
	Private InsideCommand As C1.Win.C1Command.C1CommandLinks

	''' <summary>
	''' 获取Ribbon的功能区数量
	''' </summary>
	Public ReadOnly Property Count() As Integer
		Get

		End Get
	End Property

	''' <summary>
	''' 获取指定索引的菜单
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Index As Integer) As Object
		Get

		End Get
	End Property

	''' <summary>
	''' 获取指定名称的菜单
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Name As String) As Object
		Get

		End Get
	End Property

#Region " IEnumerable Members "
	''' <summary>
	''' Lets scripts walk the commands with For Each.
	''' </summary>
	Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return New ContextCommandEnumerator(Me)
	End Function
#End Region

End Class
End Namespace
