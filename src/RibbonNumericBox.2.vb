' Design-time description of a ribbon numeric box. It has write-only properties for the label,
' text area width, range and increment, plus five event-code slots. Attributes set each property's
' grid name, category, order and editor. Setters only store into private fields. Value is the only
' readable property, and it returns _Value as stored.
Option Compare Text
<HelpIDAttribute("2037"), CodeCategory("RibbonNumericBox")>
Friend Class RibbonNumericBox
    Inherits RibbonItem

    ''' <summary>
    ''' DefaultValue only tells the property grid which value counts as default; it does not assign
    ''' the field, which starts as Nothing.
    ''' </summary>
    Private _Label As String
    ''' <summary>
    ''' 标题
    ''' </summary>
    <System.ComponentModel.DefaultValue("数值:"), System.ComponentModel.Category("属性")> _
    <PropertyOrder(1.1), System.ComponentModel.DisplayName("标题")> _
    Public WriteOnly Property Label() As String
        Set(ByVal value As String)
            _Label = value
        End Set
    End Property

    Private _TextAreaWidth As Integer
    ''' <summary>
    ''' 宽度
    ''' </summary>
    <System.ComponentModel.Category("属性"), PropertyOrder(1.3), System.ComponentModel.DisplayName("宽度")> _
    Public WriteOnly Property TextAreaWidth() As Integer
        Set(ByVal value As Integer)
            _TextAreaWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Minimum and Maximum are stored independently; nothing here keeps Minimum below Maximum.
    ''' </summary>
    Private _Minimum As Decimal
    ''' <summary>
    ''' 最小值
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(0), PropertyOrder(1.31), System.ComponentModel.DisplayName("最小值")> _
   Public WriteOnly Property Minimum() As System.Decimal
        Set(ByVal value As System.Decimal)
            _Minimum = value
        End Set
    End Property

    ''' <summary>
    ''' The field starts at 0 even though the grid default is 100, because DefaultValue does not
    ''' initialize it.
    ''' </summary>
    Private _Maximum As Decimal
    ''' <summary>
    ''' 最大值
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(100), PropertyOrder(1.32), System.ComponentModel.DisplayName("最大值")> _
    Public WriteOnly Property Maximum() As System.Decimal
        Set(ByVal value As System.Decimal)
            _Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' 初始值
    ''' </summary>
    <System.ComponentModel.Category("属性")> _
    <PropertyOrder(1.4), System.ComponentModel.DisplayName("初始值")> _
    Public ReadOnly Property Value() As String
        Get
            Return _Value
        End Get
    End Property
    Private _Value As String

    ''' <summary>
    ''' Starts at 0, not the grid's default of 1. Zero and negative steps are stored as given.
    ''' </summary>
    Private _Increment As Decimal
    ''' <summary>
    ''' 微调增幅
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(1), PropertyOrder(1.5), System.ComponentModel.DisplayName("微调增幅")> _
    Public WriteOnly Property Increment() As Decimal
        Set(ByVal value As Decimal)
            _Increment = value
        End Set
    End Property

#Region "事件定义"
    ''' <summary>
    ''' Event slots hold EventString code edited in CodeEditor. IsEventProperty marks them as
    ''' events, ordered 0.1 to 0.5 within the 事件 category.
    ''' </summary>
    Private _ChangeCanceled As EventString
    ''' <summary>
    ''' 取消修改后执行。
    ''' </summary>
    <System.ComponentModel.Description("取消修改后执行。"), _
     System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
     IsEventProperty(), PropertyOrder(0.1), System.ComponentModel.Category("事件")> _
    Public WriteOnly Property ChangeCanceled() As EventString
        Set(ByVal value As EventString)
            _ChangeCanceled = value
        End Set
    End Property


    Private _ChangeCommitted As EventString
    ''' <summary>
    ''' 提交修改后执行。
    ''' </summary>
     <System.ComponentModel.Description("提交修改后执行。")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <IsEventProperty(), PropertyOrder(0.2), System.ComponentModel.Category("事件")> _
    Public WriteOnly Property ChangeCommitted() As EventString
        Set(ByVal value As EventString)
            _ChangeCommitted = value
        End Set
    End Property

    Private _ValueChanged As EventString
    ''' <summary>
    ''' 值改变后执行。
    ''' </summary>
    <System.ComponentModel.Description("值改变后执行。")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <IsEventProperty(), PropertyOrder(0.3), System.ComponentModel.Category("事件")> _
    Public WriteOnly Property ValueChanged() As EventString
        Set(ByVal value As EventString)
            _ValueChanged = value
        End Set
    End Property

    Private _GotFocus As EventString
    ''' <summary>
    ''' 获得输入焦点后执行。
    ''' </summary>
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
     <IsEventProperty(), PropertyOrder(0.4), System.ComponentModel.Category("事件")> _
    <System.ComponentModel.Description("获得输入焦点后执行。")> _
    Public WriteOnly Property GotFocus() As EventString
        Set(ByVal value As EventString)
            _GotFocus = value
        End Set
    End Property

    Private _LostFocus As EventString
    ''' <summary>
    ''' 失去输入焦点后执行。
    ''' </summary>
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
     <IsEventProperty(), PropertyOrder(0.5), System.ComponentModel.Category("事件")> _
    <System.ComponentModel.Description("失去输入焦点后执行。")> _
    Public WriteOnly Property LostFocus() As EventString
        Set(ByVal value As EventString)
            _LostFocus = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Hidden from the grid. The getter always returns Nothing and the setter discards its input,
    ''' so this item reports no large image.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property LargeImage() As String
        Get
            Return Nothing
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
