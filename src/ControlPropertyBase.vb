' Supplies the grid rows that every control sheet shares: position, size, docking, appearance,
' behaviour, print flags and script slots. A sheet works only after Bind has tied it to a
' ControlHolder. From then on most rows read and write the holder's hosted control on each access,
' so the grid shows live values, while Left and Top translate between the holder's place and the
' control's offset inside it. Visible, Cursor, the layering and print flags and the event scripts
' keep their value in fields of this object. Derived sheets add control-specific rows and get
' their typed control fields filled by Bind's reflection pass.
Option Compare Text
Imports System.Drawing.Design
Imports System.ComponentModel
<CodeCategory("Control")> Partial Friend Class ControlPropertyBase
    Inherits PropertyBase
    ''' <summary>
    ''' Base property sheet shared by every control. Position, appearance and behaviour read and
    ''' write ParentControl.Control directly, so that control must exist before they are used.
    ''' TopMost, BackMost, Printable, NewPage and all event scripts are held in fields; the run
    ''' window reads them.
    ''' </summary>
    Friend ChildCtl As System.Windows.Forms.Control
    Private flag1 As Boolean
    Private topMostValue As Boolean
    Private backMostValue As Boolean
    ''' <summary>
    ''' Starts True to match its DefaultValue, so an untouched control is printed; newPageValue
    ''' starts False for the same reason.
    ''' </summary>
    Private printableValue As Boolean = True
    Private newPageValue As Boolean
    ''' <summary>
    ''' Starts True to match DefaultValue(True); it is kept separately because of how the Visible
    ''' getter works.
    ''' </summary>
    Private visibleValue As Boolean = True
    Private flag2 As Boolean
    Private controlTypeValue As String
    Private cursorValue As System.Windows.Forms.Cursor
    ''' <summary>
    ''' Each EventString field holds the script text of one event row below; the setters only store
    ''' it.
    ''' </summary>
    Private mouseMoveValue As EventString
    Private mouseLeaveValue As EventString
    Private mouseHoverValue As EventString
    Private doubleClickValue As EventString
    Private clickValue As EventString
    Private mouseDownValue As EventString
    Private enterValue As EventString
    Private leaveValue As EventString
    Private validatingValue As EventString
    Private dataFormatValue As EventString
    Private dataParseValue As EventString
    Private keyPressValue As EventString
    Private keyDownValue As EventString
    Private mouseUpValue As EventString
    Private keyUpValue As EventString
    Private mouseEnterValue As EventString
    Private flag3 As Boolean
    Private flag4 As Boolean

    ''' <summary>
    ''' 获取或设置控件的类型，通常用来区分同一个控件的不同外观。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("基本")> _
    <DisplayName("类型")> _
    <MergableProperty(False)> _
    <PropertyOrder(1.00001)> _
    Public ReadOnly Property ControlType() As String
        Get
            Return controlTypeValue
        End Get
    End Property


    ''' <summary>
    ''' 获取或设置控件左边框的位置(对于窗口来说，是相对于窗口的位置，对于控件来说，是相对于上级容器的位置)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("位置")> _
   <DisplayName("左")> _
   <MergableProperty(True)> _
    <PropertyOrder(1)> _
    Public Property Left() As Integer
        Get
            ' Left and Top are the control's place in its container: the holder's place plus the
            ' control's offset in the holder (which ResetLayout moves onto the holder). When Dock
            ' is not None, the container's layout sets the bounds and may replace values written here.
            Return Me.ParentControl.Left + Me.ParentControl.Control.Left
        End Get
        Set(ByVal value As Integer)
            ' Inverse of the getter: the holder's position is subtracted so that the sum equals
            ' the value. Example: with a holder Left of 100, a value of 130 sets the control's
            ' Left to 30.
            Me.ParentControl.Control.Left = value - Me.ParentControl.Left
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件上边框的位置(对于窗口来说，是相对于窗口的位置，对于控件来说，是相对于上级容器的位置)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("位置")> _
    <DisplayName("上")> _
    <MergableProperty(True)> _
    <PropertyOrder(2)> _
    Public Property Top() As Integer
        Get
            ' The same sum as Left, on the vertical axis.
            Return Me.ParentControl.Top + Me.ParentControl.Control.Top
        End Get
        Set(ByVal value As Integer)
            ' Example: with a holder Top of 40, a value of 50 stores 10 as the control's Top.
            Me.ParentControl.Control.Top = value - Me.ParentControl.Top
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的宽度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("位置")> _
    <DisplayName("宽")> _
     <MergableProperty(True)> _
   <PropertyOrder(3)> _
    Public Property Width() As Integer
        Get
            Return Me.ParentControl.Control.Width
        End Get
        Set(ByVal value As Integer)
            ' Width and Height act on the control alone; no holder offset is involved.
            Me.ParentControl.Control.Width = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的高度
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("位置")> _
    <DisplayName("高")> _
     <MergableProperty(True)> _
    <PropertyOrder(4)> _
    Public Property Height() As Integer
        Get
            Return Me.ParentControl.Control.Height
        End Get
        Set(ByVal value As Integer)
            Me.ParentControl.Control.Height = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的锚点。将此属性设置为窗体上方，左侧，右侧或底部，会将控件的相应边缘锚定到该区域，
    ''' 如果设置为左上，右上，左下或右下等，则会将控件同时锚定到两个边。将此属性设置为中心，控件将安装锚定相应边缘。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("位置")> _
    <DisplayName("锚定")> _
    <PropertyOrder(5)> _
        <DefaultValue(CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))> _
     <MergableProperty(True)> _
    <Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。")> _
    Public Property Anchor() As AnchorStyles
        Get
            Return Me.ParentControl.Control.Anchor
        End Get
        Set(ByVal value As AnchorStyles)
            ' In WinForms Anchor and Dock exclude each other: setting an anchor clears docking,
            ' and setting Dock resets the anchor.
            Me.ParentControl.Control.Anchor = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置容器停靠。将此属性设置为窗体上方，左侧，右侧或底部，可停靠到上下左右边缘，将其设置为填充，将控件停靠到整个空间
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DisplayName("停靠")> _
    <Category("位置")> _
    <DefaultValue(CType(System.Windows.Forms.DockStyle.None, System.Windows.Forms.DockStyle))> _
               <MergableProperty(False)> _
               <PropertyOrder(5.1)> _
    <Description("停靠到容器的指定边框。")> _
    Public Property Dock() As DockStyle
        Get
            Return Me.ParentControl.Control.Dock
        End Get
        Set(ByVal value As DockStyle)
            ' Not mergeable, so the grid hides this row when several controls are selected.
            Me.ParentControl.Control.Dock = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置控件的形状
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <OnlyForDesignerAttribute(True)> _
    <Category("外观")> _
    <DisplayName("鼠标形状")> _
         <MergableProperty(True)> _
     <PropertyOrder(0.9)> _
    Public Property Cursor() As System.Windows.Forms.Cursor
        Get
            ' Returns the stored cursor object rather than the control's, so it is Nothing until a
            ' cursor has been set.
            Return cursorValue
        End Get
        Set(ByVal value As System.Windows.Forms.Cursor)
            cursorValue = value
            Me.ParentControl.Control.Cursor = value
            ' Reverse lookup: each CursorEnum name is used as the name of a shared Cursors
            ' property, and the first property whose instance is the same object (reference
            ' equality) wins, so only the stock Cursors instances are recognised. Every CursorEnum
            ' name must match a Cursors property, because GetProperty returns Nothing for any
            ' other name.
            Dim name As String = [Enum].GetNames(GetType(CursorEnum)).FirstOrDefault(Function(n) GetType(Cursors).GetProperty(n).GetValue(Nothing, Nothing) Is value)
            ' A cursor that is not recognised, such as one loaded from a file, is recorded as
            ' Arrow, so CursorType, which is saved with the design, gives back the arrow.
            _CursorType = If(name Is Nothing, CursorEnum.Arrow, CType([Enum].Parse(GetType(CursorEnum), name), CursorEnum))
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置控件的形状（鼠标形状的名称, 随设计保存）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)> _
    <DefaultValue(CursorEnum.Arrow)> _
    Public Property CursorType() As CursorEnum
        Get
            Return _CursorType
        End Get
        Set(ByVal value As CursorEnum)
            ' Goes through the Cursor setter so that the control, cursorValue and _CursorType
            ' change together. Example: CursorEnum.Arrow fetches Cursors.Arrow, whose reverse
            ' lookup yields Arrow again.
            Cursor = CType(GetType(Cursors).GetProperty(value.ToString).GetValue(Nothing, Nothing), System.Windows.Forms.Cursor)
        End Set
    End Property
    ''' <summary>
    ''' Starts as Arrow, matching CursorType's DefaultValue, before any cursor has been set.
    ''' </summary>
    Private _CursorType As CursorEnum = CursorEnum.Arrow


    ''' <summary>
    ''' 获取或设置控件的背景颜色。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <PropertyOrder(1)> _
       <Category("外观")> _
    <MergableProperty(True)> _
    <DisplayName("背景颜色")> _
      Public Overridable Property BackColor() As System.Drawing.Color
        Get
            ' Overridable so that derived sheets such as ButtonProperty and ColorLabelProperty can
            ' move this row or read a different control.
            Return Me.ParentControl.Control.BackColor

        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.ParentControl.Control.BackColor = value

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件上所显示的文本的字体
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
         <DisplayName("字体")> _
              <Category("外观")> _
              <DefaultValue(GetType(System.Drawing.Font), "宋体,9")> _
              <MergableProperty(True)> _
              <PropertyOrder(3)> _
    Public Overridable Property Font() As System.Drawing.Font
        Get
            ' A control with no font of its own inherits its parent's font, and that inherited
            ' font is what the getter returns.
            Return Me.ParentControl.Control.Font

        End Get
        Set(ByVal value As System.Drawing.Font)
            Me.ParentControl.Control.Font = value

        End Set
    End Property


    ''' <summary>
    ''' 获取或设置绑定的控件上文本的前景色
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <PropertyOrder(2)> _
    <Category("外观")> _
    <MergableProperty(True)> _
    <DisplayName("字体颜色")> _
    Public Overridable Property ForeColor() As System.Drawing.Color
        Get
            Return Me.ParentControl.Control.ForeColor

        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.ParentControl.Control.ForeColor = value

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件的提示文本
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
   <Category("行为")> _
   <MergableProperty(True)> _
   <PropertyOrder(1.9)> _
   <DisplayName("提示")> _
    Public Property ToolTip() As String
        Get
            Dim c As System.Windows.Forms.Control = Me.ParentControl.Control
            ' The tooltip component belongs to the frmChild that contains the control; the cast
            ' requires the control's form to be a frmChild.
            Dim t As System.Windows.Forms.ToolTip = CType(c.FindForm(), frmChild).tooltip
            Return t.GetToolTip(c)
        End Get
        Set(ByVal value As String)
            Dim c As System.Windows.Forms.Control = Me.ParentControl.Control
            Dim t As System.Windows.Forms.ToolTip = CType(c.FindForm(), frmChild).tooltip
            ' Nothing or an empty string removes the control's tooltip instead of setting an empty
            ' one.
            If Not value Is Nothing AndAlso value <> "" Then
                t.SetToolTip(c, value)
            Else
                t.SetToolTip(c, Nothing)
            End If
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件不可见状态
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DefaultValue(True)> _
     <Category("行为")> _
        <MergableProperty(True)> _
    <DisplayName("可见")> _
    <PropertyOrder(2)> _
    Public Property Visible() As Boolean
        Get
            ' Control.Visible also returns False while any parent is hidden (a page not shown), so
            ' the value set is kept here.
            Return visibleValue

        End Get
        Set(ByVal value As Boolean)
            ' Stored first so that the getter keeps the chosen value even while the control itself
            ' reports hidden.
            visibleValue = value
            Me.ParentControl.Control.Visible = value

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否可访问控件
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("行为")> _
     <MergableProperty(True)> _
     <PropertyOrder(2.01)> _
    <DefaultValue(True)> _
    <DisplayName("可用")> _
    Public Property Enabled() As Boolean
        Get
            Return Me.ParentControl.Control.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' In WinForms, disabling a container also disables the controls inside it.
            Me.ParentControl.Control.Enabled = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，该值指示在将焦点移到其他需要验证的窗口绑定控件时是否引发 Validating 事件和执行Validating中指定的代码。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("行为")> _
       <MergableProperty(True)> _
    <DisplayName("执行验证")> _
    <Description("是否触发和执行Validating事件。")> _
   <PropertyOrder(2.1)> _
    <DefaultValue(True)> _
     Public Property CausesValidation() As Boolean
        Get
            ' Passed to the control unchanged; it decides whether moving focus onto this control
            ' makes the control being left raise Validating.
            Return Me.ParentControl.Control.CausesValidation
        End Get
        Set(ByVal value As Boolean)
            Me.ParentControl.Control.CausesValidation = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件在同级控件中的Tab键顺序
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("行为")> _
    <DisplayName("Tab键顺序")> _
   <MergableProperty(False)> _
   <PropertyOrder(3)> _
    <Description("确定用户按Tab键时，该控件获得焦点的顺序。")> _
    Public Property TabIndex() As Integer
        Get
            Return Me.ParentControl.Control.TabIndex

        End Get
        Set(ByVal value As Integer)
            ' Orders this control only among the controls in the same container; the row is not
            ' mergeable, so several selected controls cannot share one value.
            Me.ParentControl.Control.TabIndex = value

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否跳过Tab键
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
   <Category("行为")> _
   <MergableProperty(True)> _
   <PropertyOrder(4)> _
   <DisplayName("跳过Tab键")> _
    <DefaultValue(False)> _
    <Description("确定用户能否使用TAB键将焦点移到该控件上。")> _
    Public Property TabStop() As Boolean
        Get
            Return Me.ParentControl.Control.TabStop
        End Get
        Set(ByVal value As Boolean)
            ' Written to the control unchanged: True means the Tab key can stop on it.
            Me.ParentControl.Control.TabStop = value
        End Set
    End Property
    ''' <summary>
    ''' 获取或设置控件是否在最上层
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("行为")> _
      <MergableProperty(False)> _
      <PropertyOrder(4.001)> _
    <DisplayName("最顶层")> _
    <DefaultValue(False)> _
    <Description("设置控件是否位于其它控件之上。")> _
    Public Property TopMost() As Boolean
        Get
            Return topMostValue
        End Get
        Set(ByVal value As Boolean)

            ' Only stored; the control's z-order is not changed here. TopMost and BackMost are
            ' independent fields, so both can be True at the same time.
            topMostValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置控件是否在最底层
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("行为")> _
      <MergableProperty(False)> _
      <PropertyOrder(4.002)> _
    <DisplayName("最底层")> _
    <DefaultValue(False)> _
    <Description("设置控件是否位于其它控件之下。")> _
    Public Property BackMost() As Boolean
        Get
            Return backMostValue
        End Get
        Set(ByVal value As Boolean)

            backMostValue = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或设置一个值，该值指示在打印时是否打印此控件
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("输出")> _
     <MergableProperty(True)> _
    <PropertyOrder(10)> _
     <DisplayName("允许打印")> _
     <DefaultValue(True)> _
  <Description("打印窗口时是否打印此控件。")> _
    Public Property Printable() As Boolean
        Get
            ' Printable and NewPage are only stored here; printing the run window reads Printable.
            Return printableValue
        End Get
        Set(ByVal value As Boolean)
            printableValue = value
        End Set
    End Property



    ''' <summary>
    ''' 获取或设置一个值，该值指示打印时本控件是否开始另起一页
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("输出")> _
    <DefaultValue(False)> _
     <MergableProperty(True)> _
                <PropertyOrder(10.1)> _
    <DisplayName("另起一页")> _
    <Description("打印时是否从此控件开始另起一页。")> _
    Public Property [NewPage]() As Boolean
        Get
            Return newPageValue
        End Get
        Set(ByVal value As Boolean)
            ' Stored only, like Printable.
            newPageValue = value
        End Set
    End Property



    ''' <summary>
    ''' 在用户单击按钮后发生
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <HelpID("0732")> _
        <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
      <Category("事件")> _
      <Description("单击控件后执行")> _
        <PropertyOrder(1)> _
    Public Property Click() As EventString
        Get
            Return clickValue
        End Get
        Set(ByVal value As EventString)
            ' The event rows from here down all follow one pattern: IsEventProperty marks them,
            ' CodeEditor edits the text, and the setter stores the text without connecting it to
            ' the control.
            clickValue = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或者设置双击窗口上绑定的控件的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0733")> _
      <IsEventProperty(True)> _
     <Category("事件")> _
     <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
     <PropertyOrder(1.1)> _
      <Description("双击控件后执行")> _
    Public Property DoubleClick() As EventString

        Get
            ' ButtonProperty hides this row with a Shadows property of its own, which has its own
            ' storage, so a value set through a ButtonProperty reference does not reach
            ' doubleClickValue.
            Return doubleClickValue
        End Get
        Set(ByVal value As EventString)
            doubleClickValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置绑定控件获取焦点时发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0734")> _
    <IsEventProperty(True)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <Category("事件")> _
    <PropertyOrder(2)> _
     <Description("选择控件后执行")> _
   Public Property Enter() As EventString
        Get
            Return enterValue
        End Get
        Set(ByVal value As EventString)
            enterValue = value
        End Set
    End Property


    ''' <summary>
    ''' 获取或者设置绑定控件失去焦点时发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0735")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(3)> _
     <Description("离开控件后执行")> _
    Public Property Leave() As EventString
        Get
            Return leaveValue
        End Get
        Set(ByVal value As EventString)
            leaveValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置值在被验证时发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0736")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(4)> _
     <Description("离开控件前执行，通常用来对输入内容进行校对。")> _
    Public Property Validating() As EventString
        Get
            Return validatingValue
        End Get
        Set(ByVal value As EventString)
            validatingValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置控件值被格式化时发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0737")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(4.1)> _
     <Description("从绑定字段读取数据的时候发生。")> _
    Public Property DataFormat() As EventString
        Get
            Return dataFormatValue
        End Get
        Set(ByVal value As EventString)
            dataFormatValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置解析控件值发生时发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0738")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(4.2)> _
     <Description("向绑定字段写入数据的时候发生。")> _
    Public Property DataParse() As EventString
        Get
            Return dataParseValue
        End Get
        Set(ByVal value As EventString)
            dataParseValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置输入字符的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0739")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(6)> _
      <Description("输入字符时执行")> _
    Public Property KeyPress() As EventString
        Get
            Return keyPressValue
        End Get
        Set(ByVal value As EventString)
            keyPressValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置按下按键的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0741")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(7)> _
     <Description("压下按键时执行")> _
    Public Property KeyDown() As EventString
        Get

            Return keyDownValue
        End Get
        Set(ByVal value As EventString)
            keyDownValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置松开按键的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0741")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(8)> _
      <Description("松开按键执行")> _
    Public Property KeyUp() As EventString
        Get
            Return keyUpValue
        End Get
        Set(ByVal value As EventString)
            keyUpValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置鼠标进入控件所在区域的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0743")> _
   <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
     <PropertyOrder(9)> _
      <Description("鼠标进入控件后执行")> _
    Public Property MouseEnter() As EventString
        Get
            Return mouseEnterValue
        End Get
        Set(ByVal value As EventString)
            mouseEnterValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置鼠标离开控件所在区域的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0744")> _
                 <IsEventProperty(True)> _
                 <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
                 <Category("事件")> _
    <PropertyOrder(10)> _
      <Description("鼠标离开控件后执行")> _
    Public Property MouseLeave() As EventString
        Get
            Return mouseLeaveValue
        End Get
        Set(ByVal value As EventString)
            mouseLeaveValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置鼠标在控件所在区域内移动的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("1320")> _
     <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(11)> _
    <Description("在控件上移动鼠标的时候执行")> _
    Public Property MouseMove() As EventString
        Get
            Return mouseMoveValue
        End Get
        Set(ByVal value As EventString)
            mouseMoveValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置鼠标停留在控件区域的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0745")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(12)> _
    <Description("鼠标停留在控件上的时候执行")> _
    Public Property MouseHover() As EventString
        Get
            Return mouseHoverValue
        End Get
        Set(ByVal value As EventString)
            mouseHoverValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置鼠标按下的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0746")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
    <PropertyOrder(13)> _
    <Description("按下鼠标后执行")> _
    Public Property MouseDown() As EventString
        Get
            Return mouseDownValue
        End Get
        Set(ByVal value As EventString)
            mouseDownValue = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置鼠标抬起的时候发生
    ''' </summary>
    ''' <remarks></remarks>
    <HelpID("0747")> _
         <IsEventProperty(True)> _
         <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
         <Category("事件")> _
               <PropertyOrder(14)> _
               <Description("松开鼠标后执行")> _
    Public Property MouseUp() As EventString
        Get
            Return mouseUpValue
        End Get
        Set(ByVal value As EventString)
            mouseUpValue = value

        End Set
    End Property

#Region "设计器"
    ''' <summary>
    ''' 控件的宿主
    ''' </summary>
    <Browsable(False)> _
    Friend ReadOnly Property ParentControl() As ControlHolder
        Get
            ' _Holder is assigned in Bind. Bind must run first, because every row that goes
            ' through ParentControl needs the holder.
            Return Me._Holder
        End Get
    End Property

    ''' <summary>
    ''' 宿主中设计的控件
    ''' </summary>
    <Browsable(False)> _
    Friend ReadOnly Property Control() As Object
        Get
            ' Typed as Object so that callers cast it to the control type they expect; it returns
            ' the holder's Control, not its ChildControl.
            Return Me.ParentControl.Control
        End Get
    End Property

    ''' <summary>
    ''' 图标文件, 带 "Images\" 前缀 (Friend: 表单自己的图标行不被它遮住)
    ''' </summary>
    Friend Property ImageFile() As String

    ''' <summary>
    ''' 控件所在的设计窗口
    ''' </summary>
    Friend Function GetWindow() As frmChild
        ' The design window is the holder's TableLayout, converted to frmChild on return.
        Return Me.ParentControl.TableLayout
    End Function

    Friend ReadOnly Property _Window2() As frmChild
        Get
            ' The same window as GetWindow, exposed as a property.
            Return GetWindow()
        End Get
    End Property

    ''' <summary>
    ''' 只读设置用于控件: 默认时随窗口的表
    ''' </summary>
    Friend Sub SetReadOnly(ByVal value As BooleanEnum)
        ' Default is resolved here from the window's main table: a read-only table gives
        ' TrueString, any other gives FalseString. The caller's stored value is unchanged because
        ' value is passed ByVal.
        If value = BooleanEnum.Default Then value = If(GetWindow().MainTable.ReadOnly, BooleanEnum.TrueString, BooleanEnum.FalseString)
        ' Controls that implement SetReadOnlyInterFace apply the setting themselves; any other
        ' control must be a WinForms Control and is handled by CreaterFunctions.SetReadOnly.
        If TypeOf Control Is SetReadOnlyInterFace Then CType(Control, SetReadOnlyInterFace).ReadOnly = value Else CreaterFunctions.SetReadOnly(CType(Control, System.Windows.Forms.Control), value)
    End Sub

    ''' <summary>
    ''' 标记窗口的设计已改动
    ''' </summary>
    Friend Sub DocumentChanged()
        ' Marks the design window as modified.
        GetWindow().IsChanged = True
    End Sub

    ''' <summary>
    ''' 把表单绑定到宿主: 表单中类型与嵌套控件相符的控件字段都指向该控件
    ''' </summary>
    Friend Sub Bind(ByVal h As ControlHolder)
        ' The holder is set first because ParentControl, and so nearly every row, reads _Holder.
        Me._Holder = h
        ' ChildCtl is declared on ControlPropertyBase, which the loop below stops before, so it
        ' has to be set explicitly.
        Me.ChildCtl = h.ChildControl
        Dim t As Type = Me.GetType
        ' Walks from the runtime type up to, but not including, ControlPropertyBase. DeclaredOnly
        ' with NonPublic reaches the private fields of each class in turn, which a single
        ' GetFields call on the derived type would not return for its base classes.
        Do While t IsNot GetType(ControlPropertyBase)
            For Each f As Reflection.FieldInfo In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                ' A field is filled when its type derives from Control and the child control is an
                ' instance of that type. Example: ButtonProperty's Button field receives a Button
                ' child, while CalendarProperty's Cal would stay Nothing for that child. Every
                ' compatible field receives the same control.
                If GetType(System.Windows.Forms.Control).IsAssignableFrom(f.FieldType) AndAlso f.FieldType.IsInstanceOfType(h.ChildControl) Then f.SetValue(Me, h.ChildControl)
            Next
            t = t.BaseType
        Loop
    End Sub
#End Region

End Class
