' Describes a navigation bar for the property grid, in labelled categories sorted by
' PropertyOrder. The setters of the appearance values only store them in fields. The selected-page
' values are auto-implemented properties marked OnlyForDesigner, and SelectedIndexChanged holds
' event code the same way. Panels is hidden from the grid and is the one member here that reaches
' the control, turning its pages into text and back through FormFunctions.
Imports System.ComponentModel
Partial Friend Class NavBarProperty
    Inherits ControlPropertyBase

    Private _Settings As NavBarSettings
    ''' <summary>
    ''' These are the backing fields for the appearance group, and each setter assigns its field
    ''' with no check or conversion.
    ''' </summary>
    Private _ButtonFont As Font
    Private _ButtonHeight As Integer
    Private _ButtonImageSize As System.Drawing.Size
    Private _HeaderFont As Font
    Private _HeaderHeight As Integer
    Private _StackButtonCount As Integer
    Private _StripHeight As Integer

    ''' <summary>
    ''' The default is given as text and is turned into a Font by Font's type converter, so a
    ''' matching font counts as the default.
    ''' </summary>
    <Category("外观"), PropertyOrder(4), DisplayName("按钮字体"), System.ComponentModel.DefaultValue(GetType(Font), "宋体,9"), System.ComponentModel.MergableProperty(True)> _
    Public Property ButtonFont() As Font
        Get
            Return _ButtonFont
        End Get
        Set(ByVal Value As Font)
            _ButtonFont = Value
        End Set
    End Property

    <Category("外观"), PropertyOrder(5), DisplayName("按钮高度"), System.ComponentModel.DefaultValue(32), System.ComponentModel.MergableProperty(True)> _
    Public Property ButtonHeight() As Integer
        Get
            Return _ButtonHeight
        End Get
        Set(ByVal Value As Integer)
            _ButtonHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' It has no DefaultValue, so the grid has no default to compare with or reset to.
    ''' </summary>
    <Category("外观"), PropertyOrder(6), DisplayName("图标大小"), System.ComponentModel.MergableProperty(True)> _
    Public Property ButtonImageSize() As System.Drawing.Size
        Get
            Return _ButtonImageSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            _ButtonImageSize = Value
        End Set
    End Property

    <Category("外观"), PropertyOrder(7), DisplayName("标题字体"), System.ComponentModel.DefaultValue(GetType(Font), "宋体,9"), System.ComponentModel.MergableProperty(True)> _
    Public Property HeaderFont() As Font
        Get
            Return _HeaderFont
        End Get
        Set(ByVal Value As Font)
            _HeaderFont = Value
        End Set
    End Property


    <Category("外观"), PropertyOrder(8), DisplayName("标题高度"), System.ComponentModel.DefaultValue(24), System.ComponentModel.MergableProperty(True)> _
    Public Property HeaderHeight() As Integer
        Get
            Return _HeaderHeight
        End Get
        Set(ByVal Value As Integer)
            _HeaderHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Per its description, -1 shows all buttons in the stack, and any buttons beyond the count go
    ''' to the horizontal strip. The setter accepts any integer.
    ''' </summary>
    <Category("外观"), Description("多余的按钮显示在水平栏，设为-1会显示所有按钮。"), PropertyOrder(9), DisplayName("显示按钮数"), System.ComponentModel.DefaultValue(5), System.ComponentModel.MergableProperty(True)> _
    Public Property StackButtonCount() As Integer
        Get
            Return _StackButtonCount
        End Get
        Set(ByVal Value As Integer)
            _StackButtonCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting it to 0 gives the strip no content, and no range check is made.
    ''' </summary>
    <Category("外观"), Description("如果不需要在水平栏显示内容，可设为0"), PropertyOrder(10), DisplayName("水平栏高度"), System.ComponentModel.DefaultValue(30), System.ComponentModel.MergableProperty(True)> _
    Public Property StripHeight() As Integer
        Get
            Return _StripHeight
        End Get
        Set(ByVal Value As Integer)
            _StripHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' It is auto-implemented with no link to the control in this class, like the other
    ''' selected-page properties.
    ''' </summary>
    <Category("选定页面"), PropertyOrder(0), DisplayName("页面名称"), OnlyForDesigner(True), System.ComponentModel.MergableProperty(True)> _
     Public Property SelectedPageNamet() As String

    <Category("选定页面"), PropertyOrder(1), DisplayName("页面标题"), OnlyForDesigner(True), System.ComponentModel.MergableProperty(True)> _
    Public Property SelectedHeaderText() As String


    <Category("选定页面"), PropertyOrder(2), DisplayName("按钮标题"), OnlyForDesigner(True), System.ComponentModel.MergableProperty(True)> _
    Public Property SelectedButtonText() As String


    ''' <summary>
    ''' Holds the image as a string chosen through the ImageSelector editor, and the small image
    ''' below uses the same editor.
    ''' </summary>
    <Category("选定页面"), PropertyOrder(3), DisplayName("按钮图标"), OnlyForDesigner(True), System.ComponentModel.MergableProperty(True)> _
<Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> Public Property SelectedButtonImage() As String

    <Category("选定页面"), PropertyOrder(4), DisplayName("按钮小图标"), OnlyForDesigner(True), System.ComponentModel.MergableProperty(True)> _
<Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> Public Property SelectedButtonSmallImage() As String

    ''' <summary>
    ''' The code is edited as an EventString in the CodeEditor, and IsEventProperty(True) tags it as
    ''' an event entry.
    ''' </summary>
    <HelpID("0876"), Category("事件"), Description("选定不同页面后执行。"), PropertyOrder(0.1), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True)> Public Property SelectedIndexChanged() As EventString

    <System.ComponentModel.Browsable(False)> Public Property Panels() As String
        Get
            ' Both accessors cast Control to TabControl, so any other control type makes the cast
            ' throw InvalidCastException.
            Return FormFunctions.PagesText(CType(Me.Control, TabControl))
        End Get
        Set(ByVal value As String)
            FormFunctions.SetPages(CType(Me.Control, TabControl), value)
        End Set
    End Property

End Class
