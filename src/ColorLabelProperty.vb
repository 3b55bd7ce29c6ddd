' Presents a Label used as a colour swatch. The label's BackColor appears in the grid as the
' current value, and the label is reached through the Label field that ControlPropertyBase.Bind
' fills. BindingField and ValueChanged are only stored. ReadOnly keeps the chosen BooleanEnum and
' hands it to the base's SetReadOnly, which resolves Default from the window's main table before
' applying it.
Option Compare Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports C1.Win.C1Input

Class ColorLabelProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Filled by Bind when the child control is a Label; BackColor, BorderStyle and TextAlign all
    ''' depend on it.
    ''' </summary>
    Private Label As System.Windows.Forms.Label
    Private readOnlyValue As BooleanEnum
    Private bindingFieldValue As String
    Private valueChangedValue As EventString


    ''' <summary>
    ''' 获取或设置要绑定的字段。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("基本")> _
    <PropertyOrder(2.1)> _
    <DefaultValue("")> _
    <MergableProperty(True)> _
   <DisplayName("绑定到")> _
   <Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BindingField() As String
        Get
            Return bindingFieldValue
        End Get
        Set(ByVal value As String)
            ' Only the field name is kept here; BindingFieldPropertyEditor supplies the picker in
            ' the grid.
            bindingFieldValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置颜色标签显示的颜色。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("基本")> _
    <MergableProperty(True)> _
    <DisplayName("当前值")> _
    <PropertyOrder(2.2)> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' Overrides the base BackColor so that the swatch colour is listed under 基本 as 当前值,
            ' and reads the Label field instead of ParentControl.Control.
            Return Me.Label.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.Label.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个布尔值，该值指示控件值是否只读。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("基本")> _
    <DisplayName("只读")> _
    <MergableProperty(True)> _
    <DefaultValue(False)> _
     <Description("禁止用户修改。")> _
     <PropertyOrder(2.3)> _
    Public Property [ReadOnly]() As BooleanEnum
        Get
            Return readOnlyValue
        End Get
        Set(ByVal value As BooleanEnum)
            ' The stored value stays Default when Default is chosen, so the grid keeps showing
            ' Default while SetReadOnly applies the main table's current setting.
            readOnlyValue = value
            SetReadOnly(value)
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的边框样式。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DefaultValue(System.Windows.Forms.BorderStyle.Fixed3D)> _
     <MergableProperty(True)> _
    <DisplayName("边框")> _
    <PropertyOrder(3.1)> _
    Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            ' Fixed3D is marked as the unmodified border for this sheet.
            Return Me.Label.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            Me.Label.BorderStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置文本在控件中的对齐方式。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
        <DefaultValue(System.Drawing.ContentAlignment.TopLeft)> _
    <MergableProperty(True)> _
    <DisplayName("文本位置")> _
     <PropertyOrder(0.1)> _
    Public Property TextAlign() As System.Drawing.ContentAlignment
        Get
            Return Me.Label.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Me.Label.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' 在改变值后执行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("事件")> _
        <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
        <HelpID("0792")> _
        <IsEventProperty(True)> _
        <Description("值改变后执行")> _
  <PropertyOrder(0.2)> _
     Public Property ValueChanged() As EventString
        Get
            Return valueChangedValue
        End Get
        Set(ByVal value As EventString)
            ' Stored only; the setter does not connect the script to any event of the label.
            valueChangedValue = value
        End Set
    End Property

End Class
