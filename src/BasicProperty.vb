' Exposes design-time properties of several form controls (radio button, drop-down box, panel,
' group box, picture box, tab control, progress bar, track bar) to a property grid, one class per
' control type, each inheriting ControlPropertyBase except the drop-down box, which inherits
' TextBoxProperty. Attributes on every property set its grid category, display name, order,
' default value, editor and whether it merges across a multiple selection. Most getters and
' setters read and write the wrapped control directly, so the grid shows the control's live state.
' Binding field names, captions, the drop-form name and event script strings are kept in private
' fields instead, and only some of those setters also push the value onto a control. Option
' Compare Text makes string equality with = in this file case-insensitive, which decides when the
' picture box setter skips work.
Option Compare Text

Imports System.ComponentModel
Imports System.Windows.Forms
Imports C1.Win.C1Input
Imports C1.Win.C1Command


'单选框
Friend Class RadioButtonProperty
    Inherits ControlPropertyBase

    Private rb As RadioButton
    ''' <summary>
    ''' Name of the data field the radio button binds to; it is only stored here and no control
    ''' receives it.
    ''' </summary>
    Private _bindingfield As String
    ''' <summary>
    ''' Last value given to ReadOnly; the getter returns this field rather than asking the control.
    ''' </summary>
    Private _readonly As BooleanEnum
    ''' <summary>
    ''' Caption as last set; the Text getter returns this copy, while the setter also writes it to
    ''' the control.
    ''' </summary>
    Private _text As String
    ''' <summary>
    ''' Script text for the CheckedChanged event, only stored here and not attached to the control.
    ''' </summary>
    Private _checkedchanged As EventString

    '绑定
    <Category("基本"), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
    <PropertyOrderAttribute(2.2)> _
    <MergableProperty(False)> _
    Public Property BindingField() As String
        Get

            Return _bindingfield
        End Get
        Set(ByVal value As String)
            ' Stored as given; because of DefaultValue(""), the grid treats an empty string as
            ' unset and shows any other value in bold, offering it for reset.
            _bindingfield = value

        End Set
    End Property

    '只读
    <Category("基本"), DisplayName("只读"), DefaultValue(BooleanEnum.FalseString), Description("是否禁止用户修改。")> _
    <PropertyOrderAttribute(2.3)> _
    <MergableProperty(True)> _
    Property [ReadOnly]() As BooleanEnum
        Get

            Return _readonly
        End Get
        Set(ByVal value As BooleanEnum)
            _readonly = value
            ' The field is written before SetReadOnly runs, so anything that reads the getter
            ' during that call already sees the new value.
            SetReadOnly(value)

        End Set
    End Property


    '文本
    <Category("基本"), DisplayName("标题")> _
    <PropertyOrderAttribute(2.4)> _
    <MergableProperty(True)> _
    Overridable Property Text() As String
        Get

            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            ' The control comes from the base Control cast to RadioButton; CType raises
            ' InvalidCastException if that control is of any other type.
            CType(MyBase.Control, RadioButton).Text = value
        End Set
    End Property

    '选中
    <Category("基本"), DisplayName("选中"), DefaultValue(False)> _
      <PropertyOrderAttribute(2.5)> _
      <MergableProperty(True)> _
    Property [Checked]() As Boolean
        Get
            ' No field backs this, so the grid compares the control's live Checked state with
            ' DefaultValue(False) to decide bold display.
            Return CType(MyBase.Control, RadioButton).Checked

        End Get
        Set(ByVal value As Boolean)
            CType(MyBase.Control, RadioButton).Checked = value

        End Set
    End Property


    '外观样式
    <Category("外观"), DisplayName("外观样式"), DefaultValue(Appearance.Normal)> _
    <MergableProperty(True)> _
    <PropertyOrderAttribute(0.01)> _
    Property Appearance() As System.Windows.Forms.Appearance
        Get
            ' Button appearance draws the radio button as a toggle button, Normal as the usual
            ' round check mark with text.
            Return CType(MyBase.Control, RadioButton).Appearance
        End Get
        Set(ByVal value As System.Windows.Forms.Appearance)
            CType(MyBase.Control, RadioButton).Appearance = value

        End Set
    End Property

    <Category("外观"), DisplayName("图标"), MergableProperty(True), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrderAttribute(0.1)> _
  Public Property ImageFile() As String
        Get
            ' When the base ImageFile is Nothing, the getter reaches End Get without a Return,
            ' which yields Nothing for a String property.
            If MyBase.ImageFile IsNot Nothing Then
                Dim temp As String = MyBase.ImageFile
                ' Drops the first seven characters, which is the length of "Images\". For
                ' example, "Images\ok.png" shows as "ok.png".
                Return temp.Substring(7)
            End If
        End Get
        Set(ByVal value As String)
            ' Kept with the "Images\" prefix (added to a bare file name), which the getter drops.
            MyBase.ImageFile = If(String.IsNullOrEmpty(value), Nothing, If(value.StartsWith("Images\"), value, "Images\" & value))
            ' The image key is the stored value with its prefix removed, so "ok.png" and
            ' "Images\ok.png" both load Globals.Images("ok.png"); an empty or Nothing value clears
            ' the control's image.
            CType(MyBase.Control, RadioButton).Image = If(String.IsNullOrEmpty(value), Nothing, Globals.Images(MyBase.ImageFile.Substring(7)))
        End Set
    End Property

    '文本对齐
    <Category("外观"), DisplayName("文本位置"), DefaultValue(ContentAlignment.MiddleLeft)> _
      <MergableProperty(True)> _
    <PropertyOrderAttribute(0.2)> _
    Property TextAlign() As ContentAlignment
        Get
            Return CType(MyBase.Control, RadioButton).TextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            CType(MyBase.Control, RadioButton).TextAlign = value

        End Set
    End Property


    '单选框位置
    <Category("外观"), DisplayName("单选框位置"), DefaultValue(ContentAlignment.MiddleLeft)> _
      <MergableProperty(True)> _
      <PropertyOrderAttribute(0.3)> _
    Property CheckAlign() As ContentAlignment
        Get
            ' Places the round check mark relative to the control's bounds, separately from the
            ' text position set by TextAlign.
            Return CType(MyBase.Control, RadioButton).CheckAlign
        End Get
        Set(ByVal value As ContentAlignment)
            CType(MyBase.Control, RadioButton).CheckAlign = value

        End Set
    End Property

    '图片位置
    <Category("外观"), DisplayName("图标位置"), DefaultValue(ContentAlignment.MiddleCenter), MergableProperty(True), PropertyOrderAttribute(0.4)> _
    Property ImageAlign() As ContentAlignment
        Get
            Return CType(MyBase.Control, RadioButton).ImageAlign
        End Get
        Set(ByVal value As ContentAlignment)
            CType(MyBase.Control, RadioButton).ImageAlign = value

        End Set
    End Property

    '文本和图片的相对位置
    <Category("外观"), DisplayName("相对位置"), MergableProperty(True), PropertyOrderAttribute(0.5)> _
    <Description("设置文本和图标的相对位置。"), DefaultValue(TextImageRelation.Overlay)> _
    Property TextImageRelation() As System.Windows.Forms.TextImageRelation
        Get
            ' Only matters once an image is shown; Overlay draws text over the image, the other
            ' values place them side by side or stacked.
            Return CType(MyBase.Control, RadioButton).TextImageRelation
        End Get
        Set(ByVal value As System.Windows.Forms.TextImageRelation)
            CType(MyBase.Control, RadioButton).TextImageRelation = value

        End Set
    End Property

    '-------------事件-----------
    '选中改变后执行
    <Category("事件"), Description("选中属性发生变化后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(0.1), IsEventProperty(True), HelpID("0781")> _
    Property CheckedChanged() As EventString
        Get
            ' Script text for the event, only stored on this object.
            Return _checkedchanged
        End Get
        Set(ByVal value As EventString)
            _checkedchanged = value


        End Set
    End Property
End Class

'下拉窗口
Friend Class DropDownBoxProperty
    Inherits TextBoxProperty

    Private mb As C1DropDownControl
    Private _click, _valuechanged As EventString
    ''' <summary>
    ''' Name of the form used as the drop-down window; the grid converts and offers choices through
    ''' DropFormSelector.
    ''' </summary>
    Private _Form As String
    Private _enabledropdown As Boolean

    '下拉窗口
    <Category("基本"), DisplayName("下拉窗口"), TypeConverter(GetType(DropFormSelector))> _
     <PropertyOrderAttribute(2.9)> _
     <MergableProperty(True)> _
    Public Property DropFormName() As String
        Get
            Return _Form
        End Get
        Set(ByVal value As String)
            _Form = value

        End Set
    End Property


    '显示下拉按钮
    <Category("基本"), DisplayName("显示下拉按钮"), DefaultValue(True)> _
    <PropertyOrderAttribute(3)> _
    <MergableProperty(True)> _
    Public Property ShowDropDownButton() As Boolean
        Get
            Return CType(Me.control, C1DropDownControl).DropDownButtonVisible
        End Get
        Set(ByVal value As Boolean)
            ' Writes go straight to the live C1DropDownControl, so the change shows in the
            ' designer at once.
            CType(Me.Control, C1DropDownControl).ShowDropDownButton = value

        End Set
    End Property

    '显示微调按钮
    <Category("基本"), DisplayName("显示微调按钮"), DefaultValue(False)> _
      <PropertyOrderAttribute(4)> _
      <MergableProperty(True)> _
    Public Property ShowUpDownButtons() As Boolean
        Get
            Return CType(Me.Control, C1DropDownControl).UpDownButtonsVisible
        End Get
        Set(ByVal value As Boolean)
            CType(Me.Control, C1DropDownControl).ShowUpDownButtons = value

        End Set
    End Property

    '显示命令按钮
    <Category("基本"), DisplayName("显示命令按钮"), DefaultValue(False)> _
    <PropertyOrderAttribute(5)> _
    <MergableProperty(True)> _
   Public Property ShowModalButton() As Boolean
        Get
            Return CType(Me.Control, C1DropDownControl).ModalButtonVisible
        End Get
        Set(ByVal value As Boolean)
            CType(Me.Control, C1DropDownControl).ModalButtonVisible = value

        End Set
    End Property

    '允许键入
    <Category("基本"), DisplayName("允许直接输入"), DefaultValue(True), Description("是否允许用户直接输入内容"), PropertyOrderAttribute(6)> _
    <MergableProperty(True)> _
    Public Property AllowEditValue() As Boolean
        Get
            Return CType(Me.Control, C1DropDownControl).AllowEditValue
        End Get
        Set(ByVal value As Boolean)
            CType(Me.Control, C1DropDownControl).AllowEditValue = value

        End Set
    End Property

    '---------事件------------
    '单击微调方向的按钮后执行
    <HelpID("2109")> _
        <Category("事件"), IsEventProperty(True), Description("单击向上微调按钮后执行"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(0.2)> _
    Public Property UpDownButtonClick() As EventString

    '单击命令按钮后执行
    <Category("事件"), IsEventProperty(True), Description("单击命令按钮后执行"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(0.3), HelpID("2110")> _
    Public Property ModalButtonClick() As EventString
End Class

'面板
Friend Class PanelProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' Script text for the AfterScroll event, stored only on this object.
    ''' </summary>
    Dim _scrollevent As EventString
    Dim _text As String

    '子控件
    Private WithEvents ChildControl As Panel

    '自动滚动
    <Category("基本"), DisplayName("自动滚动"), MergableProperty(True), DefaultValue(False), PropertyOrderAttribute(3.2)> _
    Property AutoScroll() As Boolean
        Get
            ' These properties work on the inner Panel held in ChildControl, not on
            ' MyBase.Control.
            Return ChildControl.AutoScroll
        End Get
        Set(ByVal value As Boolean)
            ChildControl.AutoScroll = value

        End Set
    End Property

    '扩展尺寸
    <Category("基本"), DisplayName("扩展尺寸"), MergableProperty(True), PropertyOrderAttribute(3.3)> _
    Property ExtendSize() As System.Drawing.Size
        Get
            ' Maps to AutoScrollMinSize: with AutoScroll on, scroll bars appear whenever the
            ' client area is smaller than this size, for example 800×600 on a 400×300 panel
            ' scrolls both ways.
            Return ChildControl.AutoScrollMinSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' An empty size (0×0) sets no minimum, so scrolling then follows only the bounds of
            ' the child controls.
            ChildControl.AutoScrollMinSize = value

        End Set
    End Property

    '边框
    <Category("外观"), DisplayName("边框"), MergableProperty(True), DefaultValue(BorderStyle.None), PropertyOrderAttribute(3.1)> _
    Property BorderStyle() As BorderStyle
        Get
            ' Border of the inner Panel; DefaultValue(None) makes any other style show in bold.
            Return ChildControl.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            ChildControl.BorderStyle = value

        End Set
    End Property

    '滚动事件
    <Category("事件"), Description("滚动面板后执行"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), IsEventProperty(True), PropertyOrderAttribute(0), HelpID("2397")> _
    Property AfterScroll() As EventString
        Get
            Return _scrollevent
        End Get
        Set(ByVal value As EventString)
            _scrollevent = value
        End Set
    End Property

End Class

'组合框
Friend Class GroupBoxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' GroupBox whose caption the Text setter writes; it has to be assigned before Text is set,
    ''' since the setter dereferences it.
    ''' </summary>
    Private ob As GroupBox

    ''' <summary>
    ''' Caption as last set, returned by the getter instead of reading the group box.
    ''' </summary>
    Private _text As String

    '标题
    <Category("基本"), DisplayName("标题")> _
    <PropertyOrderAttribute(2.0)> _
    <MergableProperty(True)> _
    Overridable Property Text() As String
        Get

            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            ' Unlike RadioButtonProperty, this writes through the ob field rather than casting
            ' MyBase.Control.
            ob.Text = value
        End Set
    End Property

End Class

'图片框
Friend Class PictureBoxProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' CustomPictureBox that every property of this class forwards to; a Nothing here makes each
    ''' forwarded call raise NullReferenceException.
    ''' </summary>
    Private pb As CustomPictureBox
    ''' <summary>
    ''' File name exactly as given, with or without the "Images\" prefix; only the image lookup
    ''' strips it.
    ''' </summary>
    Private _file As String
    ''' <summary>
    ''' Name of the data field the picture box binds to, stored only on this object.
    ''' </summary>
    Private _bindingfield As String

    '图片
    <Category("基本"), DisplayName("图片"), MergableProperty(True), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrderAttribute(3)> _
    Public Property ImageFile() As String
        Get
            Return _file
        End Get
        Set(ByVal value As String)
            ' Under Option Compare Text this = ignores case and treats Nothing as equal to "", so
            ' changing "ok.png" to "OK.PNG", or Nothing to "", leaves the image and the document
            ' untouched.
            If _file = value Then
                Exit Property
            End If
            _file = value
            ' Nothing clears the picture; any other value, including an empty string reached from
            ' a non-empty one, goes to the lookup.
            If value Is Nothing Then
                pb.Image = Nothing
            Else
                ' StartsWith is the .NET method and is not affected by Option Compare, so the
                ' prefix match is case-sensitive. A name without the prefix (as ImageSelector
                ' gives it) is looked up as it is.
                If value.StartsWith("Images\") Then
                    ' For example "Images\ok.png" is looked up as "ok.png", the same key a bare
                    ' "ok.png" reaches in the Else branch.
                    pb.Image = Globals.Images(value.Substring(7))
                Else
                    pb.Image = Globals.Images(value)
                End If
            End If
            ' Reached only when the name really changed, after the image has been replaced, so the
            ' document is flagged changed once per effective edit.
            Me.DocumentChanged()
        End Set
    End Property

    '绑定
    <Category("基本"), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
  <PropertyOrderAttribute(5)> _
  <MergableProperty(True)> _
    Public Property BindingField() As String
        Get

            Return _bindingfield
        End Get
        Set(ByVal value As String)
            ' Stored as given; DefaultValue("") makes an empty string count as unset in the grid.
            _bindingfield = value

        End Set
    End Property


    '图片样式
    <Category("基本"), DisplayName("缩放"), PropertyOrderAttribute(4)> _
    <MergableProperty(True), DefaultValue(PictureBoxSizeMode.Normal)> _
    Public Property SizeMode() As ImageSizeMode
        Get
            ' Forwards to CustomPictureBox's own SizeMode, typed ImageSizeMode rather than the
            ' WinForms PictureBoxSizeMode.
            Return pb.SizeMode
        End Get
        Set(ByVal value As ImageSizeMode)
            pb.SizeMode = value

        End Set
    End Property


    '边框
    <Category("外观"), DisplayName("边框"), DefaultValue(BorderStyle.None), PropertyOrderAttribute(3)> _
    <MergableProperty(True)> _
  Public Property BorderStyle() As BorderStyle
        Get
            Return pb.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            ' Border of the picture box; DefaultValue(None) makes any other style show in bold.
            pb.BorderStyle = value

        End Set
    End Property

    '自动滚动
    <Category("外观"), DisplayName("滚动条"), DefaultValue(True), PropertyOrderAttribute(4), Description("对于超出范围的图片，是否显示滚动条来查看。")> _
    <MergableProperty(True)> _
    Public Property AutoScroll() As Boolean
        Get
            Return pb.AutoScroll
        End Get
        Set(ByVal value As Boolean)
            pb.AutoScroll = value

        End Set
    End Property

    '---------事件------------
    '显示图片之前
    <Category("事件"), IsEventProperty(True), Description("显示图片文件之前执行"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(0), HelpID("2514")> _
    Public Property BeforeGetImage() As EventString


    <Browsable(False)> _
    Public WriteOnly Property ToolTip() As String
        Set(ByVal value As String)

        End Set
    End Property
End Class

'页签容器
Friend Class TabControlProperty
    Inherits ControlPropertyBase


    ''' <summary>
    ''' C1DockingTab that all tab and page properties of this class read and write.
    ''' </summary>
    Private tb As C1DockingTab
    Private _selectedchanged, _selectingchanged As EventString

    ''' <summary>
    ''' Last text passed to Pages; the Pages getter does not use it and rebuilds the text from the
    ''' tab control.
    ''' </summary>
    Private _alltext As String

    '背景色
    <Browsable(False), OnlyForDesigner(True)> _
    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            ' Nothing for the Color structure is Color.Empty; with the empty setter and
            ' Browsable(False) the property is neither shown nor applied to the tab control.
            Return Nothing
        End Get
        Set(ByVal value As System.Drawing.Color)

        End Set
    End Property

    '显示页签
    <Category("页签外观"), DisplayName("显示页签"), MergableProperty(True), DefaultValue(True), PropertyOrderAttribute(0.1)> _
    Public Property ShowTabs() As Boolean
        Get
            Return tb.ShowTabs
        End Get
        Set(ByVal value As Boolean)
            tb.ShowTabs = value

        End Set
    End Property

    '页签位置
    <Category("页签外观"), DisplayName("页签位置"), MergableProperty(True), DefaultValue(System.Windows.Forms.TabAlignment.Top), PropertyOrderAttribute(1)> _
    Property TabPosition() As System.Windows.Forms.TabAlignment
        Get
            ' Exposed under the name TabPosition but typed as the WinForms TabAlignment, which is
            ' what the C1 TabAlignment member takes here.
            Return tb.TabAlignment
        End Get
        Set(ByVal value As System.Windows.Forms.TabAlignment)
            tb.TabAlignment = value

        End Set
    End Property

    '页签文本对齐
    <Category("页签外观"), DisplayName("页签对齐"), MergableProperty(True), DefaultValue(StringAlignment.Near), PropertyOrderAttribute(2)> _
     Property TabAlign() As StringAlignment
        Get
            ' Near puts tab text at the start of each tab, left for horizontal left-to-right text.
            Return tb.TextAlignment
        End Get
        Set(ByVal value As StringAlignment)
            tb.TextAlignment = value

        End Set
    End Property

    '允许多行
    <Category("页签外观"), DisplayName("多行页签"), PropertyOrderAttribute(3), MergableProperty(True), DefaultValue(False)> _
    Public Property MultiLine() As Boolean
        Get
            ' Reads True only when TabStyle is Default; any other style, set here or elsewhere,
            ' reads as False.
            Return tb.TabStyle = TabStyleEnum.Default
        End Get
        Set(ByVal value As Boolean)
            ' False always writes SingleLine, so turning MultiLine off replaces whatever style the
            ' tab control had with SingleLine.
            tb.TabStyle = If(value, TabStyleEnum.Default, TabStyleEnum.SingleLine)

        End Set
    End Property


    '文本方向
    <Category("页签外观"), DisplayName("页签文本方向"), PropertyOrderAttribute(4), MergableProperty(True), DefaultValue(TabTextDirectionEnum.Horizontal)> _
    Public Property TextDirection() As TabTextDirectionEnum
        Get
            Return tb.TextDirection
        End Get
        Set(ByVal value As TabTextDirectionEnum)
            tb.TextDirection = value

        End Set
    End Property


    '文本布局
    <Category("页签外观"), DisplayName("页签文本位置"), PropertyOrderAttribute(5), MergableProperty(True), DefaultValue(ButtonLayoutEnum.ContentLeftOfText)> _
    Public Property TabLayout() As ButtonLayoutEnum
        Get
            Return tb.TabLayout
        End Get
        Set(ByVal value As ButtonLayoutEnum)
            tb.TabLayout = value

        End Set
    End Property

    '选定页面加粗
    <Category("页签外观"), DisplayName("粗体显示"), PropertyOrderAttribute(7), MergableProperty(True), DefaultValue(False), Description("活动页签的字体是否加粗。")> _
    Public Property SelectedTabBold() As Boolean
        Get
            Return tb.SelectedTabBold
        End Get
        Set(ByVal value As Boolean)
            tb.SelectedTabBold = value

        End Set
    End Property

    '页签间距
    <Category("页签外观"), DisplayName("页签间距"), PropertyOrderAttribute(8), MergableProperty(True), DefaultValue(0)> _
    Public Property TabsSpacing() As Integer
        Get
            Return tb.TabsSpacing
        End Get
        Set(ByVal value As Integer)
            tb.TabsSpacing = value

        End Set
    End Property

    '页签缩进
    <Category("页签外观"), DisplayName("页签缩进"), PropertyOrderAttribute(9), MergableProperty(True), DefaultValue(5), Description("第一个页签的缩进距离。")> _
    Public Property Indent() As Integer
        Get
            ' Distance before the first tab; DefaultValue(5) makes any other indent show in bold.
            Return tb.Indent
        End Get
        Set(ByVal value As Integer)
            tb.Indent = value

        End Set
    End Property

    '当前页面标题
    <Category("选定页面"), DisplayName("页面标题"), PropertyOrderAttribute(1), OnlyForDesigner(True), MergableProperty(False)> _
    Public Property TextOfSelectedTab() As String
        Get
            ' Works on whichever page is selected when the grid reads it, and needs one: a Nothing
            ' SelectedTab raises NullReferenceException.
            Return tb.SelectedTab.Text
        End Get
        Set(ByVal value As String)
            tb.SelectedTab.Text = value

        End Set
    End Property

    '当前页面名称
    <Category("选定页面"), DisplayName("页面名称"), PropertyOrderAttribute(1), OnlyForDesigner(True), MergableProperty(False)> _
    Public Property NameOfSelectedTab() As String
        Get
            ' MergableProperty(False) keeps this and the other selected-page properties out of the
            ' grid when several controls are selected, since each names one page.
            Return tb.SelectedTab.Name
        End Get
        Set(ByVal value As String)
            tb.SelectedTab.Name = value

        End Set
    End Property

    '页面图标
    <Category("选定页面"), DisplayName("页面图标"), Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(3), OnlyForDesigner(True), MergableProperty(False)> _
     Public Property ImageFileOfSelectedTab() As String
        Get
            ' The selected page must be a CustomDockingTabPage or CType raises
            ' InvalidCastException; any prefix handling of the file name is left to that page
            ' class.
            Return CType(tb.SelectedTab, CustomDockingTabPage).ImageFile
        End Get
        Set(ByVal value As String)
            CType(tb.SelectedTab, CustomDockingTabPage).ImageFile = value

        End Set
    End Property

    '---------事件-----------
    '活动页面索引变化前执行
    <Category("事件"), PropertyOrderAttribute(0.1), IsEventProperty(True), Description("选定不同页面前执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpID("2415")> _
    Public Property SelectedIndexChanging() As EventString

    '活动页面索引变化后执行
    <Category("事件"), PropertyOrderAttribute(0.1), IsEventProperty(True), Description("选定不同页面后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), HelpID("0833")> _
    Public Property SelectedIndexChanged() As EventString

    <Browsable(False)> _
    Public Property Pages() As String
        Get
            ' Hidden from the grid; the text is rebuilt from the current pages by
            ' FormFunctions.PagesText, so it follows the pages actually present rather than the
            ' last value set.
            Return FormFunctions.PagesText(tb)
        End Get
        Set(ByVal value As String)
            ' The raw text is kept first, then SetPages rebuilds the tab pages of tb from it.
            _alltext = value
            FormFunctions.SetPages(tb, value)
        End Set
    End Property



End Class

'进度条
Friend Class ProgressBarProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' WinForms ProgressBar that all progress properties forward to.
    ''' </summary>
    Private pb As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Name of the data field the progress bar binds to, stored only on this object.
    ''' </summary>
    Private _bindingfield As String

    '绑定
    <Category("基本"), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
    <PropertyOrderAttribute(2.1)> _
    <MergableProperty(True)> _
    Public Property BindingField() As String
        Get

            Return _bindingfield
        End Get
        Set(ByVal value As String)
            _bindingfield = value

        End Set
    End Property

    '属性

    '当前值
    <Category("进度"), DisplayName("当前值"), MergableProperty(True), DefaultValue(50), PropertyOrderAttribute(1)> _
    Public Property Value() As Integer
        Get

            Return pb.Value
        End Get
        Set(ByVal value As Integer)
            ' WinForms raises ArgumentOutOfRangeException for a value outside Minimum..Maximum;
            ' with 0..100, setting 150 fails, so Maximum has to be raised before Value when
            ' loading larger values.
            pb.Value = value


        End Set
    End Property

    '最大值
    <Category("进度"), DisplayName("最大值"), MergableProperty(True), DefaultValue(100), PropertyOrderAttribute(2)> _
    Public Property Maximum() As Integer
        Get

            Return pb.Maximum
        End Get
        Set(ByVal value As Integer)
            ' A negative maximum raises ArgumentOutOfRangeException; a maximum below the current
            ' value pulls that value down to it, and one below Minimum lowers Minimum too.
            pb.Maximum = value


        End Set
    End Property

    '最小值
    <Category("进度"), DisplayName("最小值"), MergableProperty(True), DefaultValue(0), PropertyOrderAttribute(3)> _
     Public Property Minimum() As Integer
        Get

            Return pb.Minimum
        End Get
        Set(ByVal value As Integer)
            ' A negative minimum raises ArgumentOutOfRangeException; a minimum above the current
            ' value raises that value up to it.
            pb.Minimum = value


        End Set
    End Property

    '进度条样式
    <Category("进度"), DisplayName("样式"), MergableProperty(True), DefaultValue(Windows.Forms.ProgressBarStyle.Blocks), PropertyOrderAttribute(3)> _
    Public Property Style() As ProgressBarStyle
        Get

            ' Marquee ignores Value and animates continuously; Blocks and Continuous draw the fill
            ' from Value.
            Return pb.Style
        End Get
        Set(ByVal value As ProgressBarStyle)
            pb.Style = value

        End Set
    End Property

End Class

'滑块
Friend Class TrackBarProperty
    Inherits ControlPropertyBase

    ''' <summary>
    ''' WinForms TrackBar that all slider properties forward to.
    ''' </summary>
    Private tb As TrackBar
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so the _bindingfield used by BindingField below is
    ''' this field.
    ''' </summary>
    Private _bindingField As String
    ''' <summary>
    ''' Despite its name, this holds the script text of the Scroll event property.
    ''' </summary>
    Private _valuechanged As EventString

    '绑定
    <Category("基本"), DisplayName("绑定到"), Editor(GetType(BindingFieldPropertyEditor), GetType(System.Drawing.Design.UITypeEditor)), DefaultValue("")> _
   <PropertyOrderAttribute(2.1)> _
   <MergableProperty(True)> _
    Public Property BindingField() As String
        Get

            Return _bindingfield
        End Get
        Set(ByVal value As String)
            _bindingfield = value

        End Set
    End Property


    '最大值
    <Category("数据"), DisplayName("最大值"), MergableProperty(True), PropertyOrderAttribute(2)> _
    Public Property Maximum() As Integer
        Get

            ' These slider properties carry no DefaultValue, so the grid shows their values in
            ' bold and offers no reset for them.
            Return tb.Maximum
        End Get
        Set(ByVal value As Integer)
            ' WinForms adjusts the range around the new maximum: a maximum below Minimum lowers
            ' Minimum to match, and Value is clamped into the new range.
            tb.Maximum = value


        End Set
    End Property

    '最小值
    <Category("数据"), DisplayName("最小值"), MergableProperty(True), PropertyOrderAttribute(3)> _
    Public Property Minimum() As Integer
        Get
            Return tb.Minimum
        End Get
        Set(ByVal value As Integer)
            ' A minimum above Maximum raises Maximum to match, and Value is clamped into the new
            ' range.
            tb.Minimum = value


        End Set
    End Property

    '当前值
    <Category("数据"), DisplayName("当前值"), MergableProperty(True), PropertyOrderAttribute(1)> _
  Public Property Value() As Integer
        Get

            Return tb.Value
        End Get
        Set(ByVal value As Integer)
            ' A value outside Minimum..Maximum raises ArgumentOutOfRangeException, so the range
            ' must be set before Value when loading.
            tb.Value = value


        End Set
    End Property

    '步进(大)
    <Category("数据"), DisplayName("步进(大)"), MergableProperty(True), PropertyOrderAttribute(4), Description("按下PageUp、PageDown时，滑块移动的位置数。")> _
    Public Property LargeChange() As Integer
        Get

            Return tb.LargeChange
        End Get
        Set(ByVal value As Integer)
            ' A negative step raises ArgumentOutOfRangeException in WinForms; zero is accepted.
            tb.LargeChange = value


        End Set
    End Property

    '步进(小)
    <Category("数据"), DisplayName("步进(小)"), MergableProperty(True), PropertyOrderAttribute(5), Description("按下箭头键时，滑块移动的位置数。")> _
     Public Property SmallChange() As Integer
        Get

            Return tb.SmallChange
        End Get
        Set(ByVal value As Integer)
            ' Same rule as LargeChange: a negative step raises ArgumentOutOfRangeException.
            tb.SmallChange = value


        End Set
    End Property


    '---------外观-----------
    '刻度间隔
    <Category("外观"), DisplayName("刻度间隔"), MergableProperty(True), PropertyOrderAttribute(3.1)> _
    Public Property TickFrequency() As Integer
        Get

            Return tb.TickFrequency
        End Get
        Set(ByVal value As Integer)
            ' Ticks are drawn every TickFrequency values; a range of 0..100 with frequency 10
            ' gives 11 ticks, at 0, 10, up to 100.
            tb.TickFrequency = value


        End Set
    End Property

    '刻度样式
    <Category("外观"), DisplayName("刻度样式"), MergableProperty(True), PropertyOrderAttribute(3.2)> _
    Public Property TickStyle() As TickStyle
        Get

            Return tb.TickStyle
        End Get
        Set(ByVal value As TickStyle)
            ' None hides the ticks, whatever TickFrequency is set to.
            tb.TickStyle = value


        End Set
    End Property

    '滑块方向
    <Category("外观"), DisplayName("方向"), MergableProperty(True), PropertyOrderAttribute(3.3)> _
    Public Property Orientation() As Orientation
        Get

            Return tb.Orientation
        End Get
        Set(ByVal value As Orientation)
            tb.Orientation = value


        End Set
    End Property

    '---------事件-----------
    '移动滑块后执行
    <Category("事件"), IsEventProperty(True), Description("移动滑块后执行。"), Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), PropertyOrderAttribute(0.1)> _
    Public Property Scroll() As EventString
        Get
            ' Script text for the Scroll event, stored only on this object and not attached to the
            ' track bar.
            Return _valuechanged
        End Get
        Set(ByVal value As EventString)
            _valuechanged = value

        End Set
    End Property
End Class
