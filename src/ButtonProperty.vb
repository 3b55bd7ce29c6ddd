' Exposes a WinForms Button's settings as property-grid rows, grouped and ordered by their
' attributes. Text and ImageFile keep their own copy of the value and push it to the Button field,
' which ControlPropertyBase.Bind fills by reflection with the holder's child control. Every other
' row reads and writes ParentControl.Control cast to Button on each access, so the grid always
' shows the live control. The style rows map onto FlatAppearance, which WinForms applies when
' FlatStyle is Flat, and a Shadows DoubleClick with Browsable(False) hides the base class's
' double-click script row.
Option Compare Text
Imports System.ComponentModel
''' <summary>
''' 表示一个按钮控件的属性
''' </summary>
''' <remarks></remarks>
Friend Class ButtonProperty
    Inherits ControlPropertyBase


    ''' <summary>
    ''' Filled by ControlPropertyBase.Bind when the holder's child control is a Button; Bind must
    ''' run before Text or ImageFile is set, because both setters write through this field.
    ''' </summary>
    Private Button As System.Windows.Forms.Button
    ''' <summary>
    ''' The Text getter returns this copy rather than Button.Text, so it reflects the last value set
    ''' through this sheet.
    ''' </summary>
    Private textValue As String


    ''' <summary>
    ''' 获取和设置控件的文本
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("基本")> _
    <DisplayName("标题")> _
    <PropertyOrder(2)> _
    <MergableProperty(True)> _
    Public Overridable Property Text() As String
        Get
            Return textValue
        End Get
        Set(ByVal value As String)
            textValue = value
            Button.Text = value
        End Set
    End Property


    ''' <summary>
    ''' 获取和设置在用户双击控件时发生
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False)> _
    Public Shadows Property DoubleClick() As EventString

    ''' <summary>
    ''' 获取或设置控件的图标文件名
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
     <DisplayName("图标")> _
    <MergableProperty(True)> _
    <PropertyOrder(3.2)> _
       <Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
   Public Property ImageFile() As String
        Get
            Return imageFileValue
        End Get
        Set(ByVal value As String)
            imageFileValue = value
            ' An empty or Nothing name clears the image. Otherwise a leading "Images\" (7
            ' characters) is cut off before the Globals.Images lookup, so "Images\save.png" and
            ' "save.png" both look up "save.png", while imageFileValue keeps the name as it was
            ' given.
            Button.Image = If(String.IsNullOrEmpty(value), Nothing, Globals.Images(If(value.StartsWith("Images\"), value.Substring(7), value)))
        End Set
    End Property
    ''' <summary>
    ''' Holds the name exactly as set, prefix included; this public ImageFile hides the base class's
    ''' Friend ImageFile for ButtonProperty references, so the two keep separate values.
    ''' </summary>
    Private imageFileValue As String


    ''' <summary>
    ''' 获取或设置标题的文本对齐方式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("文本位置")> _
     <MergableProperty(True)> _
        <DefaultValue(ContentAlignment.MiddleCenter)> _
    <PropertyOrder(3.21)> _
    Public Property TextAlign() As System.Drawing.ContentAlignment
        Get
            ' Goes through ParentControl.Control rather than the Button field; the cast throws
            ' InvalidCastException if the hosted control is not a Button, and the same holds for
            ' every row below that casts.
            Dim ButtonCtl As System.Windows.Forms.Button = CType(Me.ParentControl.Control, System.Windows.Forms.Button)
            Return ButtonCtl.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Dim ButtonCtl As System.Windows.Forms.Button = CType(Me.ParentControl.Control, System.Windows.Forms.Button)
            ButtonCtl.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置图标和文本在按钮上的对齐方式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
     <DisplayName("图标位置")> _
    <DefaultValue(ContentAlignment.MiddleLeft)> _
    <MergableProperty(True)> _
      <PropertyOrder(3.3)> _
    Public Property ImageAlign() As System.Drawing.ContentAlignment
        Get
            Dim btn As System.Windows.Forms.Button = CType(Me.ParentControl.Control, System.Windows.Forms.Button)
            Return btn.ImageAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Dim btn As System.Windows.Forms.Button = CType(Me.ParentControl.Control, System.Windows.Forms.Button)
            btn.ImageAlign = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置图标和文本的相对位置
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Description("设置文本和图标的相对位置。")> _
    <Category("外观")> _
    <DisplayName("相对位置")> _
    <DefaultValue(System.Windows.Forms.TextImageRelation.Overlay)> _
  <PropertyOrder(3.4)> _
       <MergableProperty(True)> _
    Public Property TextImageRelation() As TextImageRelation
        Get

            ' With Overlay, the default, image and text are drawn over each other and placed by
            ' ImageAlign and TextAlign; the other values put them side by side or one above the
            ' other.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).TextImageRelation
        End Get
        Set(ByVal value As TextImageRelation)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).TextImageRelation = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的外观样式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(CType(System.Windows.Forms.FlatStyle.Standard, System.Windows.Forms.FlatStyle))> _
      <MergableProperty(True)> _
     <DisplayName("按钮样式")> _
  <Category("样式")> _
  <PropertyOrder(0)> _
    Public Property FlatStyle() As FlatStyle
        Get
            ' Decides whether the FlatAppearance rows below (border colour, border size,
            ' mouse-down and mouse-over colours) have any visible effect, since WinForms uses them
            ' for the Flat style.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatStyle
        End Get
        Set(ByVal value As FlatStyle)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的边框颜色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(GetType(Color), "")> _
           <MergableProperty(True)> _
     <DisplayName("边框颜色")> _
    <Category("样式")> _
    <PropertyOrder(1)> _
    Public Property BorderColor() As Color
        Get
            ' Written to FlatAppearance, not to the control's own colours, so it shows only in
            ' Flat style.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.BorderColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.BorderColor = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置控件边框的厚度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(1)> _
             <MergableProperty(True)> _
    <Category("样式")> _
    <DisplayName("边框厚度")> _
    <PropertyOrder(1.1)> _
     Public Property BorderSize() As Integer
        Get
            ' Border size in pixels; FlatAppearance rejects negative values with
            ' ArgumentOutOfRangeException.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.BorderSize ''获取或设置边框大小(以像素为单位)
        End Get
        Set(ByVal value As Integer)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.BorderSize() = value
        End Set
    End Property




    ''' <summary>
    ''' 获取或设置控件的背景颜色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <MergableProperty(True)> _
    <PropertyOrder(2)> _
    <Category("样式")> _
    <DisplayName("背景颜色")> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' Overrides the base row so that for buttons it sits under 样式 at order 2 instead of 外观
            ' at order 1; the value still comes from the live control.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置按下鼠标时的背景颜色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <PropertyOrder(3)> _
    <Category("样式")> _
         <MergableProperty(True)> _
         <DefaultValue(GetType(Color), "")> _
    <DisplayName("鼠标按下时的背景颜色")> _
    Public Property MouseDownBackColor() As Color
        Get
            ' Colour while a mouse button is held down on the control; like the other
            ' FlatAppearance settings it shows only in Flat style.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.MouseDownBackColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.MouseDownBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置鼠标经过时的背景颜色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("样式")> _
         <MergableProperty(True)> _
         <DefaultValue(GetType(Color), "")> _
    <DisplayName("鼠标经过时的背景颜色")> _
    <PropertyOrder(4)> _
    Public Property MouseOverBackColor() As Color
        Get
            ' Colour while the pointer is over the control, again taken from FlatAppearance.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.MouseOverBackColor
        End Get
        Set(ByVal value As Color)
            CType(Me.ParentControl.Control, System.Windows.Forms.Button).FlatAppearance.MouseOverBackColor = value
        End Set
    End Property


End Class
