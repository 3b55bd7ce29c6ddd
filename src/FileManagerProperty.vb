' Exposes a FileManager control's design-time settings to a property grid, through the holder in
' _Holder that wraps it. BindingField lives only in a field. The command, open, tab, size, anchor
' and dock settings read and write the hosted control directly. ReadOnly and Visible keep a field
' and also update the control. Left and Top convert between the child's offset inside the holder
' and a position in the holder's container, and every control access goes through Control.
Imports System.ComponentModel
Imports System.Drawing.Design
<CodeCategory("Control")> _
Partial Friend Class FileManagerProperty
    Inherits PropertyBase

    Private _Settings As FileManagerSettings
    Private _readonly As BooleanEnum
    Private _BindingField As String
    Private _EventCode As EventString
    Private _Visible As Boolean = True

    ''' <summary>
    ''' The setter only stores the value and leaves the control alone; MergableProperty(False) hides
    ''' it while several controls are selected together.
    ''' </summary>
    <System.ComponentModel.DefaultValue(""), DisplayName("绑定到"), PropertyOrder(2.1), Editor(GetType(BindingFieldPropertyEditor), GetType(UITypeEditor)), MergableProperty(False), Category("基本")> Public Property BindingField() As String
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
            ' The field keeps the entry as given, Default included, while the control gets a
            ' resolved value: Default with a main table whose ReadOnly is True gives TrueString,
            ' and other entries pass through unchanged.
            _readonly = Value
            '默认时随窗口的表
            Control.ReadOnly = If(Value <> BooleanEnum.Default, Value, If(Me._Holder.TableLayout.MainTable.ReadOnly, BooleanEnum.TrueString, BooleanEnum.FalseString))
        End Set
    End Property
    <System.ComponentModel.DefaultValue(True), DisplayName("可见"), PropertyOrder(2), System.ComponentModel.MergableProperty(True), Category("行为")> Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal Value As Boolean)
            ' The getter returns this field, not the control's Visible, so the grid shows the set
            ' value even while the control is not on screen.
            _Visible = Value
            Me._Holder.ChildControl.Visible = Value
        End Set
    End Property
    <DefaultValue(True), Category("行为"), PropertyOrder(2.1), Description("是否显示操作命令"), DisplayName("显示命令"), MergableProperty(True)> Public Property CommandVisible() As Boolean
        Get
            ' There is no field: the value is the inverse of Panel2Collapsed, so True means the
            ' second panel is shown.
            Return Not Control.SplitContainer1.Panel2Collapsed
        End Get
        Set(ByVal Value As Boolean)
            Control.SplitContainer1.Panel2Collapsed = Not Value
        End Set
    End Property
    <Description("是否允许打开文件"), DisplayName("允许打开"), PropertyOrder(2.5), DefaultValue(True), Category("行为"), MergableProperty(True)> Public Property OpenEnabled() As Boolean
        Get
            Return Control.Open.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Control.Open.Enabled = Value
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
    <Category("位置"), PropertyOrder(1), DisplayName("左"), System.ComponentModel.MergableProperty(True)> _
   Public Property Left() As Integer
        Get
            ' The shown value is the holder's Left plus the child's offset. For example, a holder
            ' at 100 and a child at 8 show 108, and entering 120 puts the child at 20.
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

    <Category("位置"), PropertyOrder(5), DisplayName("锚定"), System.ComponentModel.MergableProperty(True), Description("在调整容器大小时，使控件的指定边缘和容器边缘的距离保持不变。")> _
    Public Property Anchor() As System.Windows.Forms.AnchorStyles
        Get
            Return Me._Holder.ChildControl.Anchor
        End Get
        Set(ByVal Value As System.Windows.Forms.AnchorStyles)
            Me._Holder.ChildControl.Anchor = Value
        End Set
    End Property

    ''' <summary>
    ''' Because it is not mergable, Dock is hidden when several controls are selected.
    ''' </summary>
    <Category("位置"), Description("停靠到容器的指定边框。"), DisplayName("停靠"), PropertyOrder(5.1), System.ComponentModel.MergableProperty(False)> _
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
    Private ReadOnly Property Control() As FileManager
        Get
            ' CType throws InvalidCastException when the holder's child is not a FileManager.
            Return CType(Me._Holder.ChildControl, FileManager)
        End Get
    End Property
End Class
