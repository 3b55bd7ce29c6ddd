Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing view of the ribbon's configuration toolbar, as GlobalProperties hands it out.
''' </summary>
Public Class ConfigBar

	''' <summary>
	''' 主窗口功能区的配置工具栏，RibbonCreateor 建立功能区时设置。
	''' </summary>
	Friend Bar As C1.Win.C1Ribbon.RibbonConfigToolBar

	''' <summary>
	''' 配置工具栏的项目，加入的项目显示在主窗口中
	''' </summary>
	Public ReadOnly Property Items() As C1.Win.C1Ribbon.RibbonItemCollection
		Get
			Return Bar.Items
		End Get
	End Property

End Class
End Namespace
