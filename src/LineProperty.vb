' Adapts a LineControl to the grid. BackColor and Font are shadowed with Browsable(False), so the
' base rows disappear from the grid while their values still pass to the base implementation.
' ForeColor is overridden to stand for the line colour. Direction, thickness and dash style cast
' ParentControl.Control to LineControl on each access, which throws InvalidCastException for any
' other hosted control.
Option Compare Text
Imports System.ComponentModel

Friend Class LineProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Filled by Bind only if LineControl derives from Control and the child control is one; the
    ''' rows below do not use this field and cast ParentControl.Control instead.
    ''' </summary>
    Private line As LineControl

    ''' <summary>
    ''' 获取或设置直线所在区域的背景颜色。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
     <OnlyForDesigner(True)> _
       Public Shadows Property BackColor() As System.Drawing.Color
        Get
            ' Shadows hides the row from the grid, but reads still go to the base, which uses the
            ' hosted control's BackColor.
            Return MyBase.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            MyBase.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置直线所在区域的字体。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <OnlyForDesigner(True)> _
    Public Shadows Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            ' Passed to the base unchanged, so setting the font still reaches the hosted control.
            MyBase.Font = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置直线的颜色。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DefaultValue(GetType(System.Drawing.Color), "-16777216")> _
    <MergableProperty(True)> _
        <DisplayName("颜色")> _
    <PropertyOrder(2.0)> _
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            ' The grid's ForeColor row is relabelled 颜色 and mapped to LineColor. Because the base
            ' property is Overridable, setting ForeColor even through a ControlPropertyBase
            ' reference changes the line colour, not the control's ForeColor.
            Dim Line As LineControl = CType(Me.ParentControl.Control, LineControl)
            Return Line.LineColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Dim Line As LineControl = CType(Me.ParentControl.Control, LineControl)
            Line.LineColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置直线是水平方向的还是垂直方向的。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DefaultValue(LineDirectionEnum.Horizontal)> _
        <MergableProperty(True)> _
        <DisplayName("方向")> _
      <PropertyOrder(2.1)> _
    Public Property Ditection() As LineDirectionEnum
        Get
            Dim Line As LineControl = CType(Me.ParentControl.Control, LineControl)
            ' LineDirection selects horizontal or vertical drawing; Horizontal is marked as the
            ' unmodified value.
            Return Line.LineDirection
        End Get
        Set(ByVal value As LineDirectionEnum)
            Dim Line As LineControl = CType(Me.ParentControl.Control, LineControl)
            Line.LineDirection = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置直线的宽度。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
     <DefaultValue(1)> _
     <MergableProperty(True)> _
     <DisplayName("线宽")> _
     <PropertyOrder(2.2)> _
    Public Property Thickness() As Integer
        Get
            Return CType(Me.ParentControl.Control, LineControl).Thickness
        End Get
        Set(ByVal value As Integer)
            ' Passed through unchanged; DefaultValue marks 1 as the unmodified width.
            CType(Me.ParentControl.Control, LineControl).Thickness = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置这条直线的线形。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <MergableProperty(True)> _
   <DefaultValue(CType((System.Drawing.Drawing2D.DashStyle.Solid), DashStyleEnum))> _
   <DisplayName("线形")> _
   <Category("外观")> _
  <PropertyOrder(2.2)> _
  Public Property DashStyle() As DashStyleEnum
        Get
            ' The DefaultValue casts DashStyle.Solid to DashStyleEnum, so the default matches only
            ' if both enums give Solid the same number. This row also shares PropertyOrder 2.2
            ' with Thickness.
            Return CType(Me.ParentControl.Control, LineControl).DashStyle
        End Get
        Set(ByVal value As DashStyleEnum)
            CType(Me.ParentControl.Control, LineControl).DashStyle = value
        End Set
    End Property

End Class
