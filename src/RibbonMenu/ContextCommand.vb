Option Compare Text
Namespace RibbonMenu
''' <summary>
''' Script-facing context menu command. It wraps a C1Command together with the C1CommandLink that
''' places it in a menu.
''' </summary>
Public Class ContextCommand

	''' <summary>
	''' Friend so that collections and menus in this assembly can reach the link. The command itself
	''' stays private.
	''' </summary>
	Friend Link As C1.Win.C1Command.C1CommandLink
	Private Command As C1.Win.C1Command.C1Command

	Friend Sub New(ByVal Link As C1.Win.C1Command.C1CommandLink)
		Me.Link = Link
		Command = Link.Command
	End Sub

	''' <summary>
	''' Name is read-only. Of the naming properties, only the caption can be changed.
	''' </summary>
	Public ReadOnly Property Name() As String
		Get
			Return Command.Name
		End Get
	End Property

	''' <summary>
	''' Caption shown on the menu entry.
	''' </summary>
	Public Property Text() As String
		Get
			Return Command.Text
		End Get
		Set(ByVal value As String)
			Command.Text = value
		End Set
	End Property

	''' <summary>
	''' 按钮的提示
	''' </summary>
	Public Property ToolTip() As String
		Get
			Return Command.ToolTipText
		End Get
		Set(ByVal value As String)
			Command.ToolTipText = value
		End Set
	End Property

	''' <summary>
	''' 获取或者设置按钮是否可用
	''' </summary>
	Public Property Enabled() As Boolean
		Get
			Return Command.Enabled
		End Get
		Set(ByVal value As Boolean)
			Command.Enabled = value
		End Set
	End Property

	''' <summary>
	''' 获取或者设置图标。
	''' </summary>
	Public Property Image() As Image
		Get
			Return Command.Image
		End Get
		Set(ByVal value As Image)
			Command.Image = value
		End Set
	End Property

	''' <summary>
	''' 获取或者设置菜单是否可视
	''' </summary>
	Public Property Visible() As Boolean
		Get
			Return Command.Visible
		End Get
		Set(ByVal value As Boolean)
			Command.Visible = value
		End Set
	End Property

	''' <summary>
	''' Gets or sets a value indication if this item is currently in checked state. (Property inherited from CheckBoxLink.)
	''' </summary>
	Public Property Checked() As Boolean
		Get
			Return Command.Checked
		End Get
		Set(ByVal value As Boolean)
			Command.Checked = value
		End Set
	End Property
	''' <summary>
	''' Gets or sets a value that determines how the Checked property of this item is managed. If True (default) the Checked property value automatically toggles each time the item is clicked. (Property inherited from CheckBoxLink.)
	''' </summary>
	Public Property CheckAutoToggle() As Boolean
		Get
			Return Command.CheckAutoToggle
		End Get
		Set(ByVal value As Boolean)
			Command.CheckAutoToggle = value
		End Set
	End Property

	''' <summary>
	''' 获取或者设置是否显示分隔符
	''' </summary>
	Public Property Delimiter() As Boolean
		Get
			Return Link.Delimiter
		End Get
		Set(ByVal value As Boolean)
			Link.Delimiter = value
		End Set
	End Property

End Class
End Namespace
