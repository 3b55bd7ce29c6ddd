' Describes a timer's settings for a property grid. PropertySorter orders the properties by
' PropertyOrder, and the attributes give display names, category, descriptions and defaults.
Imports System.ComponentModel

<TypeConverter(GetType(PropertySorter))> _
Friend Class TimerProperty
    Private _Name As String
    Private _Interval As Integer
    Private _Enabled As Boolean
    Private _CanPause As Boolean
    Private _Tick As EventString


    ''' <summary>
    ''' Name carries OnlyForDesigner, so it is marked as meant only for the designer.
    ''' </summary>
    <OnlyForDesigner(True)> _
    <PropertyOrder(1)> _
    <DisplayName("名称")> _
    <Category("基本属性")> _
    Public WriteOnly Property Name() As String
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the grid which value counts as the default; it does not set
    ''' _Enabled, whose field starts as False.
    ''' </summary>
    <Description("是否执行计划")> _
    <DefaultValue(True)> _
    <DisplayName("执行")> _
    <PropertyOrder(3)> _
    <Category("基本属性")> _
    Public WriteOnly Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            _Enabled = value
        End Set
    End Property

    <PropertyOrder(4)> _
    <Category("基本属性")> _
    <DefaultValue(True)> _
    <Description("是否允许用户暂停计划的执行")> _
    <DisplayName("允许暂停")> _
    Public WriteOnly Property CanPause() As Boolean
        Set(ByVal value As Boolean)
            _CanPause = value
        End Set
    End Property

    ''' <summary>
    ''' Tick is edited through CodeEditor and flagged with IsEventProperty, so its value is treated
    ''' as code.
    ''' </summary>
    <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("基本属性")> _
    <Description("定期执行的代码")> _
    <PropertyOrder(5)> _
    <DisplayName("代码")> _
    <IsEventProperty(True)> _
    Public WriteOnly Property Tick() As EventString
        Set(ByVal value As EventString)
            _Tick = value
        End Set
    End Property
End Class
