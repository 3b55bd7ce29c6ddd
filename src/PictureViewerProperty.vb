' Exposes a PictureViewer control's design-time settings to a property grid, through the holder in
' _Holder that wraps it. BindingField, Printable and NewPage live only in fields. AutoSize maps
' onto the picture box's SizeMode. BackColor, tab, command, open, size, anchor and dock settings
' read and write the hosted control. ReadOnly and Visible keep a field and also update the
' control. Left and Top convert between the child's offset in the holder and the holder's
' container, and every control access goes through Control.
Imports System.ComponentModel
Imports System.Drawing.Design
<CodeCategory("Control")> _
Partial Friend Class PictureViewerProperty
    Inherits PropertyBase

    Private _Settings As PictureViewerSettings
    Private _readonly As BooleanEnum
    Private _BindingField As String
    Private _EventCode As EventString
    ''' <summary>
    ''' Starts as True to match Printable's DefaultValue(True); _NewPage starts False and _Visible
    ''' starts True, matching their own defaults.
    ''' </summary>
    Private _Printable As Boolean = True
    Private _NewPage As Boolean
    Private _Visible As Boolean = True

    ''' <summary>
    ''' The setter only stores the value, and MergableProperty(False) hides it while several
    ''' controls are selected.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), DisplayName("绑定到"), PropertyOrder(2.1), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor)), MergableProperty(False), Category("基本")> _
Public Property BindingField() As String
    Get
        Return _BindingField
    End Get
    Set(ByVal Value As String)
        _BindingField = Value
    End Set
End Property

    <Description("是否禁止用户修改。"), DisplayName("只读"), PropertyOrder(2.3), System.ComponentModel.MergableProperty(True), Category("基本")> Public Property [ReadOnly]() As BooleanEnum
        Get
            Return _readonly
        End Get
        Set(ByVal Value As BooleanEnum)
            ' The field keeps the entry as given, Default included. Default with a main table
            ' whose ReadOnly is False gives the control FalseString, and TrueString or FalseString
            ' pass straight through.
            _readonly = Value
            '默认时随窗口的表
            Control.ReadOnly = If(Value <> BooleanEnum.Default, Value, If(Me._Holder.TableLayout.MainTable.ReadOnly, BooleanEnum.TrueString, BooleanEnum.FalseString))
        End Set
    End Property
    <Category("输出"), Description("打印窗口时是否打印此控件。"), DisplayName("允许打印"), PropertyOrder(10), System.ComponentModel.MergableProperty(True), System.ComponentModel.DefaultValue(True)> Public Property Printable() As Boolean
        Get
            Return _Printable
        End Get
        Set(ByVal Value As Boolean)
            ' The value is only recorded for printing, and this setter does not change the
            ' control.
            _Printable = Value
        End Set
    End Property
    <System.ComponentModel.MergableProperty(True), PropertyOrder(0.1), Category("行为"), DisplayName("自动缩放"), DefaultValue(True)> _
    Public Property AutoSize() As Boolean
    Get
        ' Reads True only when SizeMode is Zoom, so any other mode, such as StretchImage, reads
        ' False.
        Return Control.C1PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
    End Get
    Set(ByVal value As Boolean)
        ' True sets Zoom and False sets Normal, so turning it off drops any other mode the picture
        ' box had.
        Control.C1PictureBox1.SizeMode = If(value, PictureBoxSizeMode.Zoom, PictureBoxSizeMode.Normal)
    End Set
End Property
    <Category("输出"), Description("打印时是否从此控件开始另起一页。"), DisplayName("另起一页"), PropertyOrder(10.1), System.ComponentModel.MergableProperty(True), DefaultValue(False)> Public Property NewPage() As Boolean
        Get
            Return _NewPage
        End Get
        Set(ByVal Value As Boolean)
            ' The value is only stored. Per its description, when it is True, printing starts a
            ' new page at this control.
            _NewPage = Value
        End Set
    End Property
    ''' <summary>
    ''' It has no DefaultValue, so the grid has no colour to reset to, and the value goes straight
    ''' to the control.
    ''' </summary>
    <Category("行为"), DisplayName("背景颜色"), PropertyOrder(0.2), System.ComponentModel.MergableProperty(True)> Public Property BackColor() As System.Drawing.Color
        Get
            Return Me._Holder.ChildControl.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._Holder.ChildControl.BackColor = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(True), DisplayName("可见"), PropertyOrder(2), System.ComponentModel.MergableProperty(True), Category("行为")> Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal Value As Boolean)
            ' The getter returns this field, not the control's Visible, so the grid keeps the set
            ' value while the control is off screen.
            _Visible = Value
            Me._Holder.ChildControl.Visible = Value
        End Set
    End Property
    <Category("行为"), Description("确定用户按Tab键时，该控件获得焦点的顺序。"), DisplayName("Tab键顺序"), PropertyOrder(3), System.ComponentModel.MergableProperty(False)> Public Property TabIndex() As Integer
        Get
            Return Me._Holder.ChildControl.TabIndex
        End Get
        Set(ByVal Value As Integer)
            Me._Holder.ChildControl.TabIndex = Value
        End Set
    End Property
    <Category("行为"), PropertyOrder(2.1), DefaultValue(True), DisplayName("显示命令"), Description("是否显示操作命令"), System.ComponentModel.MergableProperty(True)> Public Property CommandVisible() As Boolean
        Get
            ' This is the inverse of Panel2Collapsed, so True means the second panel is shown.
            Return Not Control.SplitContainer.Panel2Collapsed
        End Get
        Set(ByVal Value As Boolean)
            Control.SplitContainer.Panel2Collapsed = Not Value
        End Set
    End Property
    <PropertyOrder(2.5), System.ComponentModel.DefaultValue(True), DisplayName("允许打开"), Category("行为"), Description("是否允许打开图片"), System.ComponentModel.MergableProperty(True)> Public Property OpenEnabled() As Boolean
        Get
            Return Control.Open.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Control.Open.Enabled = Value
        End Set
    End Property
    <Category("位置"), PropertyOrder(1), DisplayName("左"), System.ComponentModel.MergableProperty(True)> _
   Public Property Left() As Integer
        Get
            ' The shown value is the holder's Left plus the child's offset. For example, a holder
            ' at 50 and a child at 10 show 60, and entering 75 moves the child to 25.
            Return Me._Holder.Left + Me._Holder.ChildControl.Left
        End Get
        Set(ByVal Value As Integer)
            Me._Holder.ChildControl.Left = Value - Me._Holder.Left
        End Set
    End Property

    <Category("位置"), PropertyOrder(2), DisplayName("上"), System.ComponentModel.MergableProperty(True)> _
    Public Property Top() As Integer
        Get
            ' Uses the same translation as Left, with the holder's Top.
            Return Me._Holder.Top + Me._Holder.ChildControl.Top
        End Get
        Set(ByVal Value As Integer)
            Me._Holder.ChildControl.Top = Value - Me._Holder.Top
        End Set
    End Property

    <Category("位置"), PropertyOrder(3), DisplayName("宽"), System.ComponentModel.MergableProperty(True)> _
    Public Property Width() As Integer
        Get
            ' Width and Height carry no offset and are the child's own size.
            Return Me._Holder.ChildControl.Width
        End Get
        Set(ByVal Value As Integer)
            Me._Holder.ChildControl.Width = Value
        End Set
    End Property

    <Category("位置"), PropertyOrder(4), DisplayName("高"), System.ComponentModel.MergableProperty(True)> _
    Public Property Height() As Integer
        Get
            Return Me._Holder.ChildControl.Height
        End Get
        Set(ByVal Value As Integer)
            Me._Holder.ChildControl.Height = Value
        End Set
    End Property

    ''' <summary>
    ''' With Top Or Left as the default, only other anchors stand out in the grid.
    ''' </summary>
    <Category("位置"), PropertyOrder(5), System.ComponentModel.DefaultValue(AnchorStyles.Top Or AnchorStyles.Left), DisplayName("锚定"), System.ComponentModel.MergableProperty(True), Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。")> _
    Public Property Anchor() As System.Windows.Forms.AnchorStyles
        Get
            Return Me._Holder.ChildControl.Anchor
        End Get
        Set(ByVal Value As System.Windows.Forms.AnchorStyles)
            Me._Holder.ChildControl.Anchor = Value
        End Set
    End Property

    ''' <summary>
    ''' The default is DockStyle.None, and Dock stays in the grid when several controls are
    ''' selected.
    ''' </summary>
    <Category("位置"), DefaultValue(DockStyle.None), Description("停靠到容器的指定边框。"), DisplayName("停靠"), PropertyOrder(5.1), System.ComponentModel.MergableProperty(True)> _
    Public Property Dock() As DockStyle
        Get
            Return Me._Holder.ChildControl.Dock
        End Get
        Set(ByVal Value As DockStyle)
            Me._Holder.ChildControl.Dock = Value
        End Set
    End Property

    ''' <summary>
    ''' 设计的控件
    ''' </summary>
    Private ReadOnly Property Control() As PictureViewer
        Get
            ' CType throws InvalidCastException when the holder's child is not a PictureViewer.
            Return CType(Me._Holder.ChildControl, PictureViewer)
        End Get
    End Property
End Class
