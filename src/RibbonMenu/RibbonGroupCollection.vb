' Read-only, enumerable list of ribbon groups over a C1 RibbonGroupCollection, wrapping each entry
' in a new Group on every access.
Option Compare Text
Imports C1.Win.C1Ribbon

Namespace RibbonMenu
Public Class RibbonGroupCollection
	Implements IEnumerable


	Private Groups As New C1.Win.C1Ribbon.RibbonGroupCollection

	''' <summary>
	''' 获取指定名称的功能组
	''' </summary>
	''' <param name="Name">功能组名称</param>
	Default Public ReadOnly Property Item(ByVal Name As String) As Group
		Get
			For i As Integer = 0 To Groups.Count - 1
				' The text compare makes the match case-insensitive; a hit is returned through the
				' integer indexer, so it is wrapped the same way.
				If Groups(i).Name = Name Then Return Me(i)
			Next
			' An unknown name yields Nothing.
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' 获取指定索引的功能组
	''' </summary>
	''' <param name="Index"></param>
	Default Public ReadOnly Property Item(ByVal Index As Integer) As Group
		Get
			' Each call makes a new Group, so two reads of one index give different objects over
			' the same RibbonGroup.
			Return New Group With {.RibbonGroup = Groups(Index)}
		End Get
	End Property

	''' <summary>
	''' 获取指定集合号项目的数量
	''' </summary>
	Public ReadOnly Property Count() As Integer
		Get
			Return Groups.Count
		End Get
	End Property

	#Region " IEnumerable Members "

	''' <summary>
	''' Implements <c>GetEnumerator</c> from interface <see cref="IEnumerable"/>.
	''' </summary>
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return New RibbonGroupEnumerator(Me)
	End Function

	#End Region

End Class
End Namespace
