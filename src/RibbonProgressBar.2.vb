' Design-time description of a ribbon progress bar. It has write-only width, range, start value
' and a value-changed event slot. Height is a readable auto-property initialized to 12, matching
' its DefaultValue. The other setters only store into private fields.
Option Compare Text
<HelpIDAttribute("2039"), CodeCategory("RibbonProgressBar")> _
Friend Class RibbonProgressBar
    Inherits RibbonItem


    Private _Width As Integer
    ''' <summary>
    ''' 宽度
    ''' </summary>
    <System.ComponentModel.Category("属性"), PropertyOrder(1.3), System.ComponentModel.DisplayName("宽度")> _
    Public WriteOnly Property Width() As Integer
        Set(ByVal value As Integer)
            _Width = value
        End Set
    End Property

    ''' <summary>
    ''' 高度
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(12), PropertyOrder(1.301), System.ComponentModel.DisplayName("高度")> _
    Public Property Height() As Integer = 12


    ''' <summary>
    ''' Starts at 0, matching its DefaultValue; values are stored without comparison to Maximum.
    ''' </summary>
    Private _Minimum As Integer
    ''' <summary>
    ''' 最小值
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(0), PropertyOrder(1.31), System.ComponentModel.DisplayName("最小值")> _
   Public WriteOnly Property Minimum() As System.Int32
        Set(ByVal value As System.Int32)
            _Minimum = value
        End Set
    End Property

    ''' <summary>
    ''' The field starts at 0 while the grid default is 100; DefaultValue does not initialize it.
    ''' </summary>
    Private _Maximum As Integer
    ''' <summary>
    ''' 最大值
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(100), PropertyOrder(1.32), System.ComponentModel.DisplayName("最大值")> _
    Public WriteOnly Property Maximum() As System.Int32
        Set(ByVal value As System.Int32)
            _Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given and not clamped to the Minimum and Maximum range.
    ''' </summary>
    Private _Value As Integer
    ''' <summary>
    ''' 初始值
    ''' </summary>
    <System.ComponentModel.Category("属性"), System.ComponentModel.DefaultValue(0), PropertyOrder(1.4), System.ComponentModel.DisplayName("初始值")> _
    Public WriteOnly Property Value() As Integer
        Set(ByVal value As Integer)
            _Value = value
        End Set
    End Property


    Private _ValueChanged As EventString
    ''' <summary>
    ''' 当前值改变后执行。
    ''' </summary>
    <System.ComponentModel.Description("当前值改变后执行。"), System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(), PropertyOrder(0.3), System.ComponentModel.Category("事件")> _
    Public WriteOnly Property ValueChanged() As EventString
        Set(ByVal value As EventString)
            _ValueChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the grid. The getter always returns Nothing and the setter discards its input.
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
