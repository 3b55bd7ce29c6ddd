' Indexable, enumerable view over a C1CommandLinks list that wraps each link on demand. Links
' whose command is a C1CommandMenu become ContextCommandMenu, the rest ContextCommand. Nothing is
' cached, so every lookup builds a new wrapper over the same link.
Option Compare Text
Namespace RibbonMenu
Public Class ContextCommandCollection
	Implements IEnumerable

	Private InsideCommand As C1.Win.C1Command.C1CommandLinks

	Friend Sub New(ByVal Links As C1.Win.C1Command.C1CommandLinks)
		InsideCommand = Links
	End Sub

	''' <summary>
	''' 获取Ribbon的功能区数量
	''' </summary>
	Public ReadOnly Property Count() As Integer
		Get
			Return InsideCommand.Count
		End Get
	End Property

	''' <summary>
	''' 获取指定索引的菜单
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Index As Integer) As Object
		Get
			Dim Link As C1.Win.C1Command.C1CommandLink = InsideCommand(Index)
			' Without this branch a submenu would come back as a plain ContextCommand with no
			' Items collection.
			If TypeOf Link.Command Is C1.Win.C1Command.C1CommandMenu Then Return New ContextCommandMenu(Link)
			Return New ContextCommand(Link)
		End Get
	End Property

	''' <summary>
	''' 获取指定名称的菜单
	''' </summary>
	Default Public ReadOnly Property Item(ByVal Name As String) As Object
		Get
			For i As Integer = 0 To InsideCommand.Count - 1
				' Option Compare Text makes this match case-insensitive, so "File" finds "file";
				' the first match wins, so a later duplicate name is unreachable here.
				If InsideCommand(i).Command.Name = Name Then Return Me(i)
			Next
			' An unknown name yields Nothing rather than an exception.
			Return Nothing
		End Get
	End Property

#Region " IEnumerable Members "
	Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return New ContextCommandEnumerator(Me)
	End Function
#End Region

End Class
End Namespace
