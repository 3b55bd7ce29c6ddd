Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of a ComponentOne item collection. Both Item overloads are default and return
''' Object, so callers cast the result.
''' </summary>
Public Class RibbonItemCollection
	Implements IEnumerable


	''' <summary>
	''' The wrapped ComponentOne collection. Lookups and Count refer to it.
	''' </summary>
	Private Ribbons As New C1.Win.C1Ribbon.RibbonItemCollection

	''' <summary>
	''' 获取指定名称的菜单
	''' </summary>
	''' <param name="Name">菜单名称</param>
	Default Public ReadOnly Property Item(ByVal Name As String) As Object
		Get
			For i As Integer = 0 To Ribbons.Count - 1
				If Ribbons(i).Name = Name Then Return Me(i)
			Next
			Return Nothing
		End Get
	End Property

	''' <summary>
	''' 获取指定索引的菜单
	''' </summary>
	''' <param name="Index"></param>
	Default Public ReadOnly Property Item(ByVal Index As Integer) As Object
		Get
			Dim Ribbon As ToolStripItem = Ribbons(Index)
			If TypeOf Ribbon Is C1.Win.C1Ribbon.RibbonSeparator Then Return New Separator With {.RibbonSeparator = Ribbon}
			If TypeOf Ribbon Is C1.Win.C1Ribbon.RibbonTextBox Then Return New EditBox(Ribbon)
			Return Ribbon
		End Get
	End Property

	''' <summary>
	''' Gets a <see cref="Int32"/> value representing the number of items in the collection.
	''' </summary>
	Public ReadOnly Property Count() As Integer
		Get
			Return Ribbons.Count
		End Get
	End Property

	#Region " IEnumerable Members "

	''' <summary>
	''' Implements <c>GetEnumerator</c> from interface <see cref="IEnumerable"/>.
	''' </summary>
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return New RibbonItemEnumerator(Me)
	End Function

	#End Region

End Class
End Namespace
