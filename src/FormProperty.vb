Option Compare Text
Option Strict On
Option Explicit On

''' <summary>
''' Holds the design-time settings of one form as properties for a property grid, grouped by
''' Category, ordered inside each group by PropertyOrder, and labelled with Chinese display names.
''' Most members are auto-properties that only store a value, and the constructor gives several of
''' them starting values that match their DefaultValue attributes. The three tooltip properties keep
''' no value of their own: they read and write the tooltip on ControlHolder.TableLayout, so
''' ControlHolder must be assigned before they or Component are used. Properties marked
''' IsEventProperty hold EventString code edited through CodeEditor, while Form and Page hand out
''' objects this class creates and keeps for its whole lifetime.
''' </summary>
<CodeCategory("Form")> _
Friend Class FormProperty

    ''' <summary>
    ''' Backing store for the read-only Form property. There is no setter, so only code inside
    ''' this class can change which FormModel it points to.
    ''' </summary>
    Private _form As FormModel

    ''' <summary>
    ''' The constructor never assigns ControlHolder, so it stays Nothing until other code sets it.
    ''' Until then, reading Component or any of the three tooltip properties throws a
    ''' NullReferenceException. The steps below only give auto-properties starting values, so they
    ''' can run in any order. Properties left alone start at their type's default: False for
    ''' Booleans, 0 for integers, Nothing for strings and EventString. One result is that Text
    ''' starts as Nothing rather than its declared default text, so a new form's title shows in the
    ''' grid as changed.
    ''' </summary>
    Friend Sub New()
        ' This is the only line in the class that assigns _form. Form therefore never returns
        ' Nothing and returns this same instance for as long as the FormProperty exists.
        _form = New FormModel
        ' This matches DefaultValue(True) on AllowResize. Without this line the Boolean would
        ' start as False, differ from its declared default, and show in the grid as a changed
        ' value on every new form. Resetting it would also turn it back to True instead of the
        ' value the form started with.
        AllowResize = True
        ' ControlBox also declares DefaultValue(True), so it must start as True to count as
        ' unchanged. This does not apply to MaximizeBox, MinimizeBox and ShowIcon: they declare
        ' False, which is already the Boolean default, so the constructor leaves them alone.
        ControlBox = True
        ' FormStartPosition's zero value is Manual, so without this line a new form would start
        ' with Manual. That would not match the declared DefaultValue of CenterScreen, and the
        ' grid would mark the property as changed.
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        ' This sets the value named in DockArea's DefaultValue attribute, so the grid starts it as
        ' an unchanged setting. DockTitle, ShowDockCaption and AutoHide in the same 停靠 group are
        ' not set here and start as False. Of these, only DockTitle also declares False as its
        ' default.
        DockArea = DockAreaEnum.Document
        ' ImageLayout's zero value is None, while the attribute declares Tile. Setting Tile here
        ' keeps the starting value and the declared default the same, so a background image would
        ' start tiled unless the designer changes the layout.
        BackgroundImageLayout = System.Windows.Forms.ImageLayout.Tile
        ' ShowCloseButton declares DefaultValue(True) and its summary states that the button shows
        ' by default. This line makes a new form actually start that way instead of at the Boolean
        ' default of False.
        ShowCloseButton = True
        ' The Description gives the unit as milliseconds, so 1000 here means one second between
        ' ticks. The Integer would otherwise start at 0, which is not the declared
        ' DefaultValue(1000). TimerEnabled is not set and starts False, matching its own declared
        ' default, so the timer starts disabled.
        TimerInterval = 1000
    End Sub

#Region "属性定义"

    ''' <summary>
    ''' Kept out of the grid so the whole FormModel object is not offered for editing next to
    ''' the form's own settings.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Form() As FormModel
        Get
            ' Returns the object created in the constructor rather than a copy. Every caller gets
            ' the same reference, and because there is no setter, no caller can swap in a
            ' different FormModel.
            Return _form
        End Get
    End Property

    ''' <summary>
    ''' 窗口的控件宿主
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Friend Property ControlHolder() As ControlHolder

    ''' <summary>
    ''' 设计中的窗口
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Friend ReadOnly Property Component() As System.Windows.Forms.Control
        Get
            ' Component is not a separate control: it is the TableLayout of the ControlHolder, so
            ' it changes whenever ControlHolder is reassigned. If ControlHolder is still Nothing,
            ' this line throws a NullReferenceException instead of returning Nothing.
            Return Me.ControlHolder.TableLayout
        End Get
    End Property

    ''' <summary>
    ''' 与窗口关联的打印页设置，仅在设计时指定，在生成程序后不能直接访问，页面设置通过代码进行。
    ''' </summary>
    <OnlyForDesigner(True)> _
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Page() As PrintPageProperty
        Get
            ' Created on first read, so Page never returns Nothing. Every later read returns
            ' this same instance, which means changes made through Page are kept on this
            ' object.
            If Me._page Is Nothing Then
                ' No code in this class sets _page back to Nothing, so this runs at most once for
                ' each FormProperty. The new object starts with whatever values
                ' PrintPageProperty's own parameterless constructor gives it.
                _page = New PrintPageProperty()
            End If
            ' The lazy creation means page settings cost nothing for forms whose Page is never
            ' read. Because this returns the stored object, settings written through one read are
            ' seen by every later read.
            Return Me._page
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Page is first read. Code that uses _page directly instead of Page
    ''' must allow for that.
    ''' </summary>
    Private _page As PrintPageProperty


    ''' <summary>
    ''' Hidden from the grid and stored as a plain string. An empty string counts as the default
    ''' but Nothing does not, because the default test compares the two values with Equals.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue("")> _
    Public Property PageSetting As String



    ''' <summary>
    ''' The owning table is chosen through DataTableSelector. Order 1 places it first under 基本,
    ''' ahead of the title at 2. Because it is not mergeable, it cannot be set for several
    ''' selected forms in one step.
    ''' </summary>
    <System.ComponentModel.DisplayName("所有者表")> _
    <System.ComponentModel.TypeConverter(GetType(DataTableSelector))> _
    <System.ComponentModel.Category("基本")> _
    <System.ComponentModel.MergableProperty(False)> _
    <OnlyForDesigner(True)> _
    <PropertyOrder(1)> _
    Public Property TablName() As String

    ''' <summary>
    ''' The grid treats the title as unchanged only when it matches this exact string,
    ''' full-width characters included. The attribute does not put this text into the property.
    ''' </summary>
    <PropertyOrder(2)> _
    <System.ComponentModel.DefaultValue("＊　　　＊")> _
    <System.ComponentModel.DisplayName("窗口标题")> _
    <System.ComponentModel.Category("基本")> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Overloads Property Text() As String

    ''' <summary>
    ''' 窗口模式：如对话框等。
    ''' </summary>
    <System.ComponentModel.DisplayName("窗口类型")> _
    <System.ComponentModel.Category("基本")> _
    <PropertyOrder(3)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property FormStyle() As FormStyleEnum

    ''' <summary>
    ''' 是否在启动的时候，自动打开此窗口。
    ''' </summary>
    <System.ComponentModel.DisplayName("自动打开")> _
    <System.ComponentModel.Description("是否在启动的时候，自动打开此窗口。")> _
    <System.ComponentModel.Category("基本")> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.MergableProperty(False)> _
    <PropertyOrder(4)> _
    <OnlyForDesigner(True)> _
    Public Property AutoOpen() As Boolean


    ''' <summary>
    ''' 设置窗体是否随窗体内控件的调整进行自动滚动
    ''' </summary>
    <System.ComponentModel.DisplayName("自动滚动")> _
    <System.ComponentModel.Category("基本")> _
    <System.ComponentModel.MergableProperty(True)> _
    <PropertyOrder(5.2)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property AutoScroll() As Boolean

    ''' <summary>
    ''' 扩展大小
    ''' </summary>
    <System.ComponentModel.Category("基本")> _
    <System.ComponentModel.DisplayName("扩展尺寸")> _
    <PropertyOrder(5.3)> _
    <System.ComponentModel.MergableProperty(True)> _
    Public Property ExtendSize() As System.Drawing.Size




    ''' <summary>
    ''' 图标文件
    ''' </summary>
    <System.ComponentModel.DisplayName("图标")> _
    <System.ComponentModel.Category("外观")> _
    <System.ComponentModel.Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <System.ComponentModel.MergableProperty(False)> _
    <PropertyOrder(1)> _
    Public Property ImageFile() As String


    ''' <summary>
    ''' 窗口背景色
    ''' </summary>
    <System.ComponentModel.DisplayName("背景颜色")> _
    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Overloads Property BackColor() As System.Drawing.Color

    ''' <summary>
    ''' 背景图片文件名
    ''' </summary>
    <System.ComponentModel.DisplayName("背景图片")> _
    <System.ComponentModel.Category("外观")> _
    <System.ComponentModel.Editor(GetType(ImageSelector), GetType(System.Drawing.Design.UITypeEditor))> _
    <PropertyOrder(3)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property BackGroundImageFile() As String


    ''' <summary>
    ''' 背景图片的布局
    ''' </summary>
    <System.ComponentModel.DisplayName("背景布局")> _
    <System.ComponentModel.Category("外观")> _
    <PropertyOrder(4)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(System.Windows.Forms.ImageLayout.Tile)> _
    Public Overloads Property BackgroundImageLayout() As System.Windows.Forms.ImageLayout


    ''' <summary>
    ''' 窗口的初始位置——如屏幕正中心等
    ''' </summary>
    <System.ComponentModel.DisplayName("初始位置")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(System.Windows.Forms.FormStartPosition.CenterScreen)> _
    Public Property StartPosition() As System.Windows.Forms.FormStartPosition


    ''' <summary>
    ''' 窗口是否显示在最顶层
    ''' </summary>
    <System.ComponentModel.DisplayName("最顶层")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(1.1)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property TopMost() As Boolean

    ''' <summary>
    ''' 窗口的左位置
    ''' </summary>
    <System.ComponentModel.DisplayName("左")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Shadows Property Left() As Integer

    ''' <summary>
    ''' 窗口的上位置
    ''' </summary>
    <System.ComponentModel.DisplayName("上")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(3)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Shadows Property Top() As Integer

    ''' <summary>
    ''' 窗口的宽度
    ''' </summary>
    <System.ComponentModel.DisplayName("宽")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(4)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Shadows Property Width() As Integer

    ''' <summary>
    ''' 窗口的高度
    ''' </summary>
    <System.ComponentModel.DisplayName("高")> _
    <System.ComponentModel.Category("位置")> _
    <PropertyOrder(5)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Shadows Property Height() As Integer


    ''' <summary>
    ''' 停靠区域
    ''' </summary>
    <System.ComponentModel.DisplayName("停靠区域")> _
    <System.ComponentModel.Category("停靠")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(DockAreaEnum.Document)> _
    Public Property DockArea() As DockAreaEnum


    ''' <summary>
    ''' 是否可以单独停靠
    ''' </summary>
    <System.ComponentModel.DisplayName("独立停靠")> _
    <System.ComponentModel.Category("停靠")> _
    <PropertyOrder(4)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property DockTitle() As Boolean

    ''' <summary>
    ''' 停靠时是否显示标题
    ''' </summary>
    <System.ComponentModel.DisplayName("显示标题")> _
    <System.ComponentModel.Category("停靠")> _
    <PropertyOrder(5)> _
    Public Property ShowDockCaption() As Boolean


    ''' <summary>
    ''' 是否显示关闭按钮（默认为是）
    ''' </summary>
    <System.ComponentModel.DisplayName("允许关闭")> _
    <System.ComponentModel.Category("停靠")> _
    <PropertyOrder(6)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property ShowCloseButton() As Boolean


    ''' <summary>
    ''' 是否自动隐藏
    ''' </summary>
    <System.ComponentModel.DisplayName("自动隐藏")> _
    <System.ComponentModel.Category("停靠")> _
    <PropertyOrder(6)> _
    Public Property AutoHide() As Boolean

    ''' <summary>
    ''' 是否可以调整窗体的大小
    ''' </summary>
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.DisplayName("大小可调")> _
    <System.ComponentModel.Description("作为独立窗口时，其大小是否可调。")> _
    <System.ComponentModel.Category("行为")> _
    <PropertyOrder(2)> _
    Public Property AllowResize() As Boolean


    ''' <summary>
    ''' 窗口的左上角是否显示图标
    ''' </summary>
    <System.ComponentModel.DisplayName("显示图标")> _
    <System.ComponentModel.Category("行为")> _
    <PropertyOrder(5)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Shadows Property ShowIcon() As Boolean


    ''' <summary>
    ''' 是否显示最大化按钮
    ''' </summary>
    <System.ComponentModel.DisplayName("最大化按钮")> _
    <System.ComponentModel.Category("行为")> _
    <PropertyOrder(6)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Shadows Property MaximizeBox() As Boolean

    ''' <summary>
    ''' 是否显示最小化按钮
    ''' </summary>
    <System.ComponentModel.DisplayName("最小化按钮")> _
    <System.ComponentModel.Category("行为")> _
    <PropertyOrder(7)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Shadows Property MinimizeBox() As Boolean

    ''' <summary>
    ''' 是否显示控制框（默认为是）
    ''' </summary>
    <System.ComponentModel.DisplayName("显示控制框")> _
    <System.ComponentModel.Category("行为")> _
    <PropertyOrder(8)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Shadows Property ControlBox() As Boolean


    ''' <summary>
    ''' 是否启用计时器
    ''' </summary>
    <System.ComponentModel.Category("计时器")> _
    <System.ComponentModel.DisplayName("启用")> _
    <System.ComponentModel.Description("是否启用计时器。")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property TimerEnabled() As Boolean


    ''' <summary>
    ''' 计时器间隔
    ''' </summary>
    <System.ComponentModel.DisplayName("间隔")> _
    <System.ComponentModel.Category("计时器")> _
    <System.ComponentModel.Description("计时器代码执行间隔，单位为毫秒")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(1000)> _
    Public Property TimerInterval() As Integer

    ''' <summary>
    ''' 对话指示图标的类型
    ''' </summary>
    <System.ComponentModel.DisplayName("显示图标")> _
    <System.ComponentModel.Category("信息提示")> _
    <System.ComponentModel.Description("提示信息的图标")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property ShowToolTipIcon() As System.Windows.Forms.ToolTipIcon
        Get
            ' There is no backing field, so the grid always shows what the tooltip holds right
            ' now. A change made to that tooltip by other code appears here too. Unlike
            ' ToolTipBalloon, this property declares no DefaultValue, so the grid has no declared
            ' value to treat as unchanged.
            Return Me.ControlHolder.TableLayout.tooltip.ToolTipIcon
        End Get
        Set(ByVal value As System.Windows.Forms.ToolTipIcon)
            ' The value is written to the live tooltip object at once, with nothing stored in this
            ' class. A ToolTip's icon covers every tip that one component shows, so this setting
            ' affects the whole layout, not a single control. If ControlHolder is Nothing, the
            ' write throws a NullReferenceException and nothing changes.
            Me.ControlHolder.TableLayout.tooltip.ToolTipIcon = value
        End Set
    End Property


    ''' <summary>
    ''' 对话标题
    ''' </summary>
    <System.ComponentModel.DisplayName("提示标题")> _
    <System.ComponentModel.Category("信息提示")> _
    <System.ComponentModel.Description("提示信息的标题")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.MergableProperty(False)> _
    Public Property TootlTipTitle() As String
        Get
            ' TootlTipTitle is spelled as it stands, and any code or saved data that refers to it
            ' by name must use this exact spelling. It reads the title from the same tooltip as
            ' ShowToolTipIcon, so the two always describe the same ToolTip component.
            Return Me.ControlHolder.TableLayout.tooltip.ToolTipTitle
        End Get
        Set(ByVal value As String)
            ' A ToolTip's title is shared by every tip that component shows. Setting it here
            ' therefore changes the title above every tip on the layout, not only the tip for the
            ' control being edited.
            Me.ControlHolder.TableLayout.tooltip.ToolTipTitle = value
        End Set
    End Property


    ''' <summary>
    ''' 是否以气球形式显示对话
    ''' </summary>
    <System.ComponentModel.DisplayName("气球样式")> _
    <System.ComponentModel.Category("信息提示")> _
    <System.ComponentModel.Description("是否以气球样式显示提示信息")> _
    <PropertyOrder(3)> _
    <System.ComponentModel.MergableProperty(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property ToolTipBalloon() As Boolean
        Get
            ' IsBalloon is False on a new ToolTip, which matches this property's
            ' DefaultValue(False). A freshly created tooltip therefore shows as unchanged in the
            ' grid.
            Return Me.ControlHolder.TableLayout.tooltip.IsBalloon
        End Get
        Set(ByVal value As Boolean)
            ' Like the other two tooltip setters, this writes straight to the live tooltip and
            ' needs ControlHolder to be assigned first. Changing it switches every tip shown by
            ' that tooltip between the balloon shape and the plain rectangle.
            Me.ControlHolder.TableLayout.tooltip.IsBalloon = value
        End Set
    End Property


    ''' <summary>
    ''' 加载窗口后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.Description("加载窗口后执行。")> _
    <HelpID("0711")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AfterLoad() As EventString


    ''' <summary>
    ''' 作为下拉窗口显示前执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(1.05)> _
    <System.ComponentModel.Description("作为下拉窗口显示前执行。")> _
    <HelpID("2114")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DropDownOpening() As EventString

    ''' <summary>
    ''' 作为下拉窗口显示后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(1.1)> _
    <System.ComponentModel.Description("作为下拉窗口显示后执行。")> _
    <HelpID("2113")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DropDownOpened() As EventString


    ''' <summary>
    ''' 作为下拉窗口关闭后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(1.11)> _
    <System.ComponentModel.Description("作为下拉窗口关闭后执行。")> _
    <HelpID("2461")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property DropDownClosed() As EventString

    ''' <summary>
    ''' 关闭窗口后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.Description("关闭窗口后执行。")> _
    <HelpID("1546")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property AfterClose() As EventString

    ''' <summary>
    ''' 关闭窗口前执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(4)> _
    <System.ComponentModel.Description("关闭窗口前执行。")> _
    <HelpID("0712")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property BeforeClose() As EventString


    ''' <summary>
    ''' 计时器代码
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("窗口事件")> _
    <PropertyOrder(5)> _
    <System.ComponentModel.Description("计时器代码")> _
    <HelpID("1322")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property TimerTick() As EventString


    ''' <summary>
    ''' 单击控件后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(1)> _
    <System.ComponentModel.Description("单击控件后执行")> _
    <HelpID("0732")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property Click() As EventString

    ''' <summary>
    ''' 双击控件后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(1.1)> _
    <System.ComponentModel.Description("双击控件后执行")> _
    <HelpID("0733")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property DoubleClick() As EventString


    ''' <summary>
    ''' 选择控件后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(2)> _
    <System.ComponentModel.Description("选择控件后执行")> _
    <HelpID("0734")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property Enter() As EventString

    ''' <summary>
    ''' 离开控件后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(3)> _
    <System.ComponentModel.Description("离开控件后执行")> _
    <HelpID("0735")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property Leave() As EventString


    ''' <summary>
    ''' 离开控件前执行——用来对输入内容进行校对
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(4)> _
    <System.ComponentModel.Description("离开控件前执行，通常用来对输入内容进行校对。")> _
    <HelpID("0736")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property Validating() As EventString


    ''' <summary>
    ''' 值改变后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(4.1)> _
    <System.ComponentModel.Description("值改变后执行")> _
    <HelpID("0769")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property ValueChanged() As EventString


    ''' <summary>
    ''' 文本发生变化后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(4.2)> _
    <System.ComponentModel.Description("文本改变后执行")> _
    <HelpID("0768")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property TextChanged() As EventString


    ''' <summary>
    ''' 选中属性变化后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(4.3)> _
    <System.ComponentModel.Description("Checked(选中)属性发生变化后执行。")> _
    <HelpID("0781")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Property CheckedChanged() As EventString


    ''' <summary>
    ''' 输入字符时执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(6)> _
    <System.ComponentModel.Description("输入字符时执行")> _
    <HelpID("0739")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property KeyPress() As EventString


    ''' <summary>
    ''' 按下键盘按钮时执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(7)> _
    <System.ComponentModel.Description("压下按键时执行")> _
    <HelpID("0741")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property KeyDown() As EventString


    ''' <summary>
    ''' 松开键盘按钮时执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(8)> _
    <System.ComponentModel.Description("松开按键执行")> _
    <HelpID("0741")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property KeyUp() As EventString


    ''' <summary>
    ''' 鼠标进入后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(9)> _
    <System.ComponentModel.Description("鼠标进入控件后执行")> _
    <HelpID("0743")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property MouseEnter() As EventString


    ''' <summary>
    ''' 鼠标离开后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(10)> _
    <System.ComponentModel.Description("鼠标离开控件后执行")> _
    <HelpID("0744")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property MouseLeave() As EventString


    ''' <summary>
    ''' 鼠标移动后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(11)> _
    <System.ComponentModel.Description("在控件上移动鼠标的时候执行")> _
    <HelpID("1320")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property MouseMove() As EventString


    ''' <summary>
    ''' 鼠标停留后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(12)> _
    <System.ComponentModel.Description("鼠标停留在控件上的时候执行")> _
    <HelpID("0745")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property MouseHover() As EventString


    ''' <summary>
    ''' 鼠标按键后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(13)> _
    <System.ComponentModel.Description("按下鼠标后执行")> _
    <HelpID("0746")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property MouseDown() As EventString


    ''' <summary>
    ''' 鼠标松开后执行
    ''' </summary>
    <IsEventProperty(True)> _
    <System.ComponentModel.Category("全局事件")> _
    <PropertyOrder(14)> _
    <System.ComponentModel.Description("松开鼠标后执行")> _
    <HelpID("0747")> _
    <System.ComponentModel.Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    Public Overloads Property MouseUp() As EventString

    ''' <summary>
    ''' Hidden from the grid. Size and the Width and Height properties are separate
    ''' auto-properties with their own backing fields, so setting one never changes the others.
    ''' </summary>
    <System.ComponentModel.BrowsableAttribute(False)> _
    <OnlyForDesigner(True)> _
    Public Overloads Property Size As System.Drawing.Size
#End Region


End Class
