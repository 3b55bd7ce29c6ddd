Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of the ribbon's application menu, as GlobalProperties hands it out.
''' </summary>
Public Class ApplicationMenu

	''' <summary>
	''' 主窗口功能区的应用程序菜单，RibbonCreateor 建立功能区时设置。
	''' </summary>
	Friend Menu As C1.Win.C1Ribbon.RibbonApplicationMenu

	''' <summary>
	''' 应用程序菜单的项目，加入的项目显示在主窗口中
	''' </summary>
	Public ReadOnly Property Items() As C1.Win.C1Ribbon.RibbonItemCollection
		Get
			Return Menu.Items
		End Get
	End Property

End Class
End Namespace
