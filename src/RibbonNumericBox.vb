' Describes a ribbon numeric box to the designer: label, text-area width, range, initial value,
' step, and scripts for commit, cancel, value change and focus. The Decimal defaults use
' DefaultValue(GetType(Decimal), text) because a Decimal cannot be passed directly as an attribute
' argument.
Option Compare Text
Imports System.ComponentModel

<CodeCategory("RibbonNumericBox")> _
<HelpID("2037")> _
Friend Class RibbonNumericBox
	Inherits ToolbarButton

#Region "公开属性"

	''' <summary>
	''' The auto-property starts as Nothing; DefaultValue "数值:" only marks the value the designer
	''' treats as unchanged.
	''' </summary>
	<PropertyOrder(1.1)> _
	<DisplayName("标题")> _
	<DefaultValue("数值:")> _
	<Category("属性")> _
	Public Property Label() As String

	''' <summary>
	''' No initializer or DefaultValue, so the width starts at 0.
	''' </summary>
	<PropertyOrder(1.3)> _
	<Category("属性")> _
	<DisplayName("宽度")> _
	Public Property TextAreaWidth() As Integer


	''' <summary>
	''' Minimum and Maximum are independent auto-properties; nothing here keeps Minimum below
	''' Maximum.
	''' </summary>
	<PropertyOrder(1.31)> _
	<DefaultValue(GetType(Decimal), "0")> _
	<Category("属性")> _
	<DisplayName("最小值")> _
	Public Property Minimum() As Decimal

	''' <summary>
	''' Starts at 0 in code; 100 is only the value the designer compares against.
	''' </summary>
	<PropertyOrder(1.32)> _
	<Category("属性")> _
	<DefaultValue(GetType(Decimal), "100")> _
	<DisplayName("最大值")> _
	Public Property Maximum() As Decimal

	''' <summary>
	''' A String rather than a Decimal, so nothing here checks it against the range; "150" with
	''' Maximum 100 is stored as given.
	''' </summary>
	<PropertyOrder(1.4)> _
	<Category("属性")> _
	<DisplayName("初始值")> _
	Public Property Value() As String

	''' <summary>
	''' Starts at 0 in code; DefaultValue 1 only marks the unchanged step in the grid.
	''' </summary>
	<PropertyOrder(1.5)> _
	<DefaultValue(GetType(Decimal), "1")> _
	<Category("属性")> _
	<DisplayName("微调增幅")> _
	Public Property Increment() As Decimal



#End Region

#Region "事件处理"

	''' <summary>
	''' 取消修改后执行。
	''' </summary>
	<PropertyOrder(0.1)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("取消修改后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property ChangeCanceled() As EventString

	''' <summary>
	''' 提交修改后执行。
	''' </summary>
	<PropertyOrder(0.2)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("提交修改后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property ChangeCommitted() As EventString

	''' <summary>
	''' 值改变后执行。
	''' </summary>
	<PropertyOrder(0.3)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("值改变后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property ValueChanged() As EventString


	''' <summary>
	''' 获得输入焦点后执行。
	''' </summary>
	<PropertyOrder(0.4)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("获得输入焦点后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property GotFocus() As EventString

	''' <summary>
	''' 失去输入焦点后执行。
	''' </summary>
	<PropertyOrder(0.5)> _
	<IsEventProperty(True)> _
	<Category("事件")> _
	<Description("失去输入焦点后执行。")> _
	<Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
	Public Property LostFocus() As EventString


#End Region

#Region "隐藏的公开属性"

	''' <summary>
	''' Write-only and hidden from the grid; the setter discards the value.
	''' </summary>
	<Browsable(False)> _
	Public WriteOnly Property LargeImage() As String
		Set(ByVal value As String)

		End Set
	End Property

#End Region

End Class
