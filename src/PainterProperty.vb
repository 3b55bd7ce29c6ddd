' Exposes three settings of a CustomPainter in a property grid: automatic scrolling, the minimum
' scroll area and the border style. Each accessor reads or writes the painter directly and keeps
' no copy, so the grid always shows the painter's current values. The attributes set each
' property's category, order and display name, and let the property be merged when several objects
' are selected.
Imports System.ComponentModel
Imports System.Windows.Forms

Class PainterProperty
    Inherits ControlPropertyBase


    <System.ComponentModel.Category("基本")> _
    <DefaultValue(False)> _
    <PropertyOrder(3.2)> _
    <System.ComponentModel.MergableProperty(True)> _
    <DisplayName("自动滚动")> _
    Public Property AutoScroll() As Boolean
        Get
            Return Me.painter.AutoScroll
        End Get
        Set(ByVal Value As Boolean)
            Me.painter.AutoScroll = Value
        End Set
    End Property


    ''' <summary>
    ''' The painter's AutoScrollMinSize: with AutoScroll, scroll bars show when the painter is smaller.
    ''' </summary>
    <System.ComponentModel.Category("基本")> _
    <PropertyOrder(3.3)> _
    <System.ComponentModel.MergableProperty(True)> _
    <DisplayName("扩展尺寸")> _
    Public Property ExtendSize() As Size
        Get
            Return Me.painter.AutoScrollMinSize
        End Get
        Set(ByVal Value As Size)
            Me.painter.AutoScrollMinSize = Value
        End Set
    End Property

    <System.ComponentModel.Category("外观")> _
    <System.ComponentModel.DefaultValue(System.Windows.Forms.BorderStyle.None)> _
    <PropertyOrder(3.1)> _
    <System.ComponentModel.MergableProperty(True)> _
    <DisplayName("边框")> _
    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return Me.painter.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            Me.painter.BorderStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Every property goes through this painter, so it must refer to a CustomPainter before the
    ''' grid reads or writes anything.
    ''' </summary>
    Private painter As CustomPainter

End Class
