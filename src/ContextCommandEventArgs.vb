' Event data carrying one RibbonMenu.ContextCommand, fixed by an assembly-internal constructor and
' read back unchanged through Command.
Option Compare Text
Public Class ContextCommandEventArgs
	Private _Command As RibbonMenu.ContextCommand

	Friend Sub New(ByVal command As RibbonMenu.ContextCommand)
		_Command = command
	End Sub

	''' <summary>
	''' 获取或者设置正在处理的命令。
	''' </summary>
	Public ReadOnly Property Command() As RibbonMenu.ContextCommand
		Get
			Return _Command
		End Get
	End Property

End Class
