' Holds the display settings of a data grid: row-header colours, grid-line options, area colours,
' subtotal-level colours and marker switches, for editing in a property grid. Each property is a
' bare get and set over one private field, with no validation, no range check and no change
' notification, so a consumer must read the values after editing and apply them itself.
' DefaultValue only tells the grid which value counts as the default, for bold display, Reset and
' serialization. No attribute sets a field, so a new instance holds False, Color.Empty and the
' zero enum members until values are assigned.
Option Compare Text
Imports System.ComponentModel
Public Class LookAndFeelProperty
    ''' <summary>
    ''' Browsable(False) hides UserStyle from the property grid, but code can still read and write
    ''' it. It has no DefaultValue and its field starts as Nothing, so code that reads it must allow
    ''' for a missing style name.
    ''' </summary>
    <Browsable(False)> _
    Public Property UserStyle() As String
        Get
            Return Me.strUserStyle
        End Get
        Set(ByVal value As String)
            Me.strUserStyle = value
        End Set
    End Property
    Private strUserStyle As String
    ''' <summary>
    ''' 是否显示行号
    ''' </summary>
    <DisplayName("显示行号"), Category("外观"), DefaultValue(True), PropertyOrder(2), Description("如果显示了行号，则不显示锁定行标记。")> _
   Public Property ShowLineNumber() As Boolean
        Get
            ' DefaultValue(True) does not initialise the field, which is False in a new instance.
            ' As a result the grid shows this entry as changed, and Reset sets it to True.
            Return Me.bolShowLineNumber
        End Get
        Set(ByVal value As Boolean)
            Me.bolShowLineNumber = value
        End Set
    End Property
    Private bolShowLineNumber As Boolean

    ''' <summary>
    ''' 行标题字体颜色
    ''' </summary>
    <DisplayName("普通行"), Category("行号颜色"), DefaultValue(GetType(Color), "-12156236"), PropertyOrder(3)> _
    Public Property UnchangedRowHeaderForeColor() As Color
        Get
            ' The DefaultValue string is converted by the Color type converter, which reads a
            ' plain integer as a signed 32-bit ARGB value; for example "-1" becomes
            ' Color.FromArgb(-1). The grid compares this converted colour with the current value
            ' to decide whether the entry is at its default and what Reset restores.
            Return Me.clrUnchangedRowHeaderForeColor
        End Get
        Set(ByVal value As Color)
            ' Every colour setter in this class accepts any Color, including Color.Empty and
            ' partly transparent values, without a check.
            Me.clrUnchangedRowHeaderForeColor = value
        End Set
    End Property
    ''' <summary>
    ''' Starts as Color.Empty, which is never equal to a colour built from an ARGB value. So every
    ''' colour entry in this class counts as changed until it is assigned or reset.
    ''' </summary>
    Private clrUnchangedRowHeaderForeColor As Color


    ''' <summary>
    ''' 行标题字体颜色(新增行)
    ''' </summary>
    <DisplayName("新增行"), Category("行号颜色"), DefaultValue(GetType(Color), "-65536"), PropertyOrder(4)> _
    Public Property AddedRowHeaderForeColor() As Color
        Get
            ' The default -65536 is also the default of ModifiedCellBackColor, so a new row's
            ' header text and a modified cell's background start out with the same colour value.
            Return Me.clrAddedRowHeaderForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrAddedRowHeaderForeColor = value
        End Set
    End Property
    Private clrAddedRowHeaderForeColor As Color

    ''' <summary>
    ''' 行标题字体颜色(已修改行)
    ''' </summary>
    <DisplayName("已修改行"), Category("行号颜色"), DefaultValue(GetType(Color), "-23296"), PropertyOrder(5)> _
    Public Property ModifiedRowHeaderForeColor() As Color
        Get
            Return Me.clrModifiedRowHeaderForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrModifiedRowHeaderForeColor = value
        End Set
    End Property
    Private clrModifiedRowHeaderForeColor As Color

    ''' <summary>
    ''' 锁定行标题字体颜色
    ''' </summary>
    <DisplayName("普通行(锁定)"), Category("行号颜色"), DefaultValue(GetType(Color), "-4144960"), PropertyOrder(6)> _
    Public Property LockedRowHeaderForeColor() As Color
        Get
            ' The three locked header colours at PropertyOrder 6 to 8 mirror the three unlocked
            ' ones at 3 to 5. A header colour is therefore picked by two independent facts:
            ' whether the row is locked, and whether it is unchanged, added or modified.
            Return Me.clrLockedRowHeaderForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrLockedRowHeaderForeColor = value
        End Set
    End Property
    Private clrLockedRowHeaderForeColor As Color

    ''' <summary>
    ''' 锁定行标题字体颜色(新增行)
    ''' </summary>
    <DisplayName("新增行(锁定)"), Category("行号颜色"), DefaultValue(GetType(Color), "-360334"), PropertyOrder(7), _
    Description("被锁定的新增行")> _
    Public Property LockedAddedRowHeaderForeColor() As Color
        Get
            ' This entry and GridLineDirection both carry PropertyOrder 7, and
            ' LockedModifiedRowHeaderForeColor shares 8 with GridStyle. In each case the two
            ' entries are in different categories, 行号颜色 and 网格线.
            Return Me.clrLockedAddedRowHeaderForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrLockedAddedRowHeaderForeColor = value
        End Set
    End Property
    Private clrLockedAddedRowHeaderForeColor As Color

    ''' <summary>
    ''' 锁定行标题字体颜色(已修改行)
    ''' </summary>
    <DisplayName("已修改行(锁定)"), Category("行号颜色"), DefaultValue(GetType(Color), "-2180985"), PropertyOrder(8), _
    Description("被锁定的已修改行")> _
    Public Property LockedModifiedRowHeaderForeColor() As Color
        Get
            Return Me.clrLockedModifiedRowHeaderForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrLockedModifiedRowHeaderForeColor = value
        End Set
    End Property
    Private clrLockedModifiedRowHeaderForeColor As Color

    ''' <summary>
    ''' 网格线方向
    ''' </summary>
    <DisplayName("方向"), Category("网格线"), DefaultValue(GridLineDirectionEnum.All), PropertyOrder(7)> _
    Public Property GridLineDirection() As GridLineDirectionEnum
        Get
            ' The field starts at the zero member of GridLineDirectionEnum, so it equals the
            ' declared default All only if All is the member numbered zero.
            Return Me.enmGridLineDirection
        End Get
        Set(ByVal value As GridLineDirectionEnum)
            Me.enmGridLineDirection = value
        End Set
    End Property
    Private enmGridLineDirection As GridLineDirectionEnum


    ''' <summary>
    ''' 网格线类型
    ''' </summary>
    <DisplayName("类型"), Category("网格线"), DefaultValue(GridStyleEnum.Flat), PropertyOrder(8)> _
    Public Property GridStyle() As GridStyleEnum
        Get
            Return Me.enmGridStyle
        End Get
        Set(ByVal value As GridStyleEnum)
            enmGridStyle = value
        End Set
    End Property
    Private enmGridStyle As GridStyleEnum


    ''' <summary>
    ''' 网格线宽度
    ''' </summary>
    <DisplayName("宽度"), Category("网格线"), DefaultValue(GridWidthEnum.One), PropertyOrder(9)> _
    Public Property GridWidth() As GridWidthEnum
        Get
            Return Me.enmGridWidth
        End Get
        Set(ByVal value As GridWidthEnum)
            Me.enmGridWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Like enmGridLineDirection, this field and enmGridStyle start at their enum's zero member, so
    ''' they match the declared defaults One and Flat only when those members are numbered zero.
    ''' </summary>
    Private enmGridWidth As GridWidthEnum


    ''' <summary>
    ''' 网格线颜色
    ''' </summary>
    <DisplayName("颜色"), Category("网格线"), DefaultValue(GetType(Color), "-1250856"), PropertyOrder(10), _
    Description("只有在网格类型为Flat、Dotted、Double的时候，网格线的颜色设置才有效。")> _
    Public Property GridColor() As Color
        Get
            ' The default -1250856 is shared with FixedBackColor and SelectedHeaderBackColor, so
            ' in a new configuration the grid lines, the header background and the selected-header
            ' background all hold the same colour value.
            Return Me.clrGridColor
        End Get
        Set(ByVal value As Color)
            Me.clrGridColor = value
        End Set
    End Property
    Private clrGridColor As Color


    ''' <summary>
    ''' 单元格背景颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("A.数据区"), DefaultValue(GetType(Color), "-1"), PropertyOrder(11)> _
    Public Property BackColor() As Color
    Private clrBackColor As Color
    '''<summary>
    ''' 单元格字体颜色
    '''</summary>
    <DisplayName("字体颜色"), Category("A.数据区"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property ForeColor() As Color
    Private clrForeColor As Color


    ''' <summary>
    ''' 选中单元格颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("B.选定区"), DefaultValue(GetType(Color), "-13538619"), PropertyOrder(11)> _
    Public Property HighlightBackColor() As Color
        Get
            ' The category names begin with the letters A to Q because a property grid in
            ' categorized view sorts categories alphabetically. The prefixes keep the colour areas
            ' in this fixed sequence, whatever Chinese titles follow the letters.
            Return Me.clrHighlightBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrHighlightBackColor = value
        End Set
    End Property
    Private clrHighlightBackColor As Color

    ''' <summary>
    ''' 选中单元格字体颜色
    ''' </summary>
    <DisplayName("字体颜色"), Category("B.选定区"), DefaultValue(GetType(Color), "-1"), PropertyOrder(12)> _
    Public Property HighlightForeColor() As Color
        Get
            ' The default -1 is also the default of the data-area BackColor, so the default text
            ' colour of the selection equals the default cell background colour.
            Return Me.clrHighlightForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrHighlightForeColor = value
        End Set
    End Property
    Private clrHighlightForeColor As Color


    ''' <summary>
    ''' 固定单元格背景颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("C.标题区"), DefaultValue(GetType(Color), "-1250856"), PropertyOrder(12)> _
    Public Property FixedBackColor() As Color
        Get
            ' Both entries of C.标题区, and both of D.选定标题区, carry PropertyOrder 12. In the other
            ' lettered areas the background is at 11 and the text colour at 12.
            Return Me.clrFixedBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrFixedBackColor = value
        End Set
    End Property
    Private clrFixedBackColor As Color

    ''' <summary>
    ''' 固定单元格字体颜色
    ''' </summary>
    <DisplayName("字体颜色"), Category("C.标题区"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property FixedForeColor() As Color
        Get
            Return Me.clrFixedForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrFixedForeColor = value
        End Set
    End Property
    Private clrFixedForeColor As Color


    ''' <summary>
    ''' The default -1250856 is the same as FixedBackColor's default, so until it is changed, the
    ''' selected and unselected header backgrounds hold the same colour value.
    ''' </summary>
    <DisplayName("背景颜色"), Category("D.选定标题区"), DefaultValue(GetType(Color), "-1250856"), PropertyOrder(12)> _
    Public Property SelectedHeaderBackColor() As Color
        Get
            Return Me.bSelectedHeaderBackColor
        End Get
        Set(ByVal value As Color)
            Me.bSelectedHeaderBackColor = value
        End Set
    End Property
    Private bSelectedHeaderBackColor As Color

    ''' <summary>
    ''' 选定标题字体颜色
    ''' </summary>
    <DisplayName("字体颜色"), Category("D.选定标题区"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property SelectedHeaderForeColor() As Color
        Get
            Return Me.bSelectedHeaderForeColor
        End Get
        Set(ByVal value As Color)
            Me.bSelectedHeaderForeColor = value
        End Set
    End Property
    Private bSelectedHeaderForeColor As Color

    ''' <summary>
    ''' 交替行背景颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("E.交替行"), DefaultValue(GetType(Color), "-1"), PropertyOrder(11)> _
    Public Property AlterRowBackColor() As Color
        Get
            ' The default -1 matches the data-area BackColor default, so alternating rows hold the
            ' same background value as ordinary rows until it is changed. AlterRowForeColor
            ' likewise shares ForeColor's default of -16777216.
            Return Me.clrAlterRowBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrAlterRowBackColor = value
        End Set
    End Property
    Private clrAlterRowBackColor As Color

    ''' <summary>
    ''' 交替行字体颜色
    ''' </summary>
    <DisplayName("字体颜色"), Category("E.交替行"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property AlterRowForeColor() As Color
        Get
            Return Me.clrAlterRowForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrAlterRowForeColor = value
        End Set
    End Property
    Private clrAlterRowForeColor As Color

    ''' <summary>
    ''' The background of F.冻结区 is the only property that defaults to -657956, while its text colour
    ''' uses the same default, -16777216, as most other text colours.
    ''' </summary>
    <DisplayName("背景颜色"), Category("F.冻结区"), DefaultValue(GetType(Color), "-657956"), PropertyOrder(11)> _
    Public Property FrozenBackColor() As Color
        Get
            Return Me.clrFrozenBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrFrozenBackColor = value
        End Set
    End Property
    Private clrFrozenBackColor As Color


    ''' <summary>
    ''' The name starts in lower case, but Visual Basic identifiers are case-insensitive, so code
    ''' may write FrozenForeColor. Reflection and property descriptors still report the name exactly
    ''' as frozenForeColor, while the grid shows its DisplayName.
    ''' </summary>
    <DisplayName("字体颜色"), Category("F.冻结区"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property frozenForeColor() As Color
        Get
            Return Me.clrFrozenForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrFrozenForeColor = value
        End Set
    End Property
    Private clrFrozenForeColor As Color

    ''' <summary>
    ''' Both focus-cell defaults, -1 and -16777216, equal the data-area BackColor and ForeColor
    ''' defaults, so a new configuration holds the same values for the focused cell as for ordinary
    ''' cells.
    ''' </summary>
    <DisplayName("背景颜色"), Category("G.焦点单元格"), DefaultValue(GetType(Color), "-1"), PropertyOrder(11)> _
    Public Property FocusBackColor() As Color
        Get
            Return Me.clrFocusBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrFocusBackColor = value
        End Set
    End Property
    Private clrFocusBackColor As Color

    <DisplayName("字体颜色"), Category("G.焦点单元格"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property FocusForeColor() As Color
        Get
            Return Me.clrFocusForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrFocusForeColor = value
        End Set
    End Property
    Private clrFocusForeColor As Color

    ''' <summary>
    ''' This pair reverses the usual pattern. The background default -65536 matches
    ''' AddedRowHeaderForeColor, and the text default -1 matches the data-area background default.
    ''' </summary>
    <DisplayName("背景颜色"), Category("H.已修改单元格"), DefaultValue(GetType(Color), "-65536"), PropertyOrder(11)> _
    Public Property ModifiedCellBackColor() As Color
        Get
            Return Me.clrModifiedCellBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrModifiedCellBackColor = value
        End Set
    End Property
    Private clrModifiedCellBackColor As Color

    <DisplayName("字体颜色"), Category("H.已修改单元格"), DefaultValue(GetType(Color), "-1"), PropertyOrder(12)> _
    Public Property ModifiedCellForeColor() As Color
        Get
            Return Me.clrModifiedCellForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrModifiedCellForeColor = value
        End Set
    End Property
    Private clrModifiedCellForeColor As Color

    <DisplayName("背景颜色"), Category("I.当前行"), DefaultValue(GetType(Color), "-1296"), PropertyOrder(11)> _
    Public Property CurrentRowBackColor() As Color
        Get
            Return Me.clrCurrentRowBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrCurrentRowBackColor = value
        End Set
    End Property
    Private clrCurrentRowBackColor As Color

    <DisplayName("字体颜色"), Category("I.当前行"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property CurrentRowForeColor() As Color
        Get
            Return Me.clrCurrentRowForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrCurrentRowForeColor = value
        End Set
    End Property
    Private clrCurrentRowForeColor As Color


    ''' <summary>
    ''' 总计行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("J.总计行"), DefaultValue(GetType(Color), "-6751336"), PropertyOrder(11)> _
    Public Property GrandTotalBackColor() As Color
        Get
            ' Categories J to P hold the total colours: one grand-total pair, then one pair for
            ' each subtotal level from 0 to 5. Each pair has its own background default, and all
            ' share the text default -16777216.
            Return Me.bGrandTotalBackColor
        End Get
        Set(ByVal value As Color)
            Me.bGrandTotalBackColor = value
        End Set
    End Property
    Private bGrandTotalBackColor As Color

    <DisplayName("字体颜色"), Category("J.总计行"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property GrandTotalForeColor() As Color
        Get
            Return Me.bGrandTotalForeColor
        End Get
        Set(ByVal value As Color)
            Me.bGrandTotalForeColor = value
        End Set
    End Property
    Private bGrandTotalForeColor As Color


    ''' <summary>
    '''  0层结算行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("K.小计行0"), DefaultValue(GetType(Color), "-64"), PropertyOrder(11)> _
    Public Property Subtotal0BackColor() As Color
        Get
            ' Subtotal levels 0 to 5 are separate fixed properties rather than an indexed list, so
            ' this class offers no colour for a level above 5.
            Return Me.bSubtotal0BackColor
        End Get
        Set(ByVal value As Color)
            Me.bSubtotal0BackColor = value
        End Set
    End Property
    Private bSubtotal0BackColor As Color

    <DisplayName("字体颜色"), Category("K.小计行0"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property Subtotal0ForeColor() As Color
        Get
            Return Me.bSubtotal0ForeColor
        End Get
        Set(ByVal value As Color)
            Me.bSubtotal0ForeColor = value
        End Set
    End Property
    Private bSubtotal0ForeColor As Color


    ''' <summary>
    '''  1层结算行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("L.小计行1"), DefaultValue(GetType(Color), "-2031617"), PropertyOrder(11)> _
    Public Property Subtotal1BackColor() As Color
        Get
            Return Me.clrSubtotal1BackColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal1BackColor = value
        End Set
    End Property
    Private clrSubtotal1BackColor As Color

    <DisplayName("字体颜色"), Category("L.小计行1"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property Subtotal1ForeColor() As Color
        Get
            Return Me.clrSubtotal1ForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal1ForeColor = value
        End Set
    End Property
    Private clrSubtotal1ForeColor As Color


    ''' <summary>
    '''  2层结算行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("M.小计行2"), DefaultValue(GetType(Color), "-5004601"), PropertyOrder(11)> _
    Public Property Subtotal2BackColor() As Color
        Get
            Return Me.clrSubtotal2BackColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal2BackColor = value
        End Set
    End Property
    Private clrSubtotal2BackColor As Color

    <DisplayName("字体颜色"), Category("M.小计行2"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property Subtotal2ForeColor() As Color
        Get
            Return Me.clrSubtotal2ForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal2ForeColor = value
        End Set
    End Property
    Private clrSubtotal2ForeColor As Color


    ''' <summary>
    '''  3层结算行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("N.小计行3"), DefaultValue(GetType(Color), "-2517356"), PropertyOrder(11)> _
    Public Property Subtotal3BackColor() As Color
        Get
            Return Me.clrSubtotal3BackColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal3BackColor = value
        End Set
    End Property
    Private clrSubtotal3BackColor As Color

    <DisplayName("字体颜色"), Category("N.小计行3"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property Subtotal3ForeColor() As Color
        Get
            Return Me.clrSubtotal3ForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal3ForeColor = value
        End Set
    End Property
    Private clrSubtotal3ForeColor As Color


    ''' <summary>
    '''  4层结算行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("O.小计行4"), DefaultValue(GetType(Color), "-343920"), PropertyOrder(11)> _
    Public Property Subtotal4BackColor() As Color
        Get
            Return Me.clrSubtotal4BackColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal4BackColor = value
        End Set
    End Property
    Private clrSubtotal4BackColor As Color

    <DisplayName("字体颜色"), Category("O.小计行4"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property Subtotal4ForeColor() As Color
        Get
            Return Me.clrSubtotal4ForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal4ForeColor = value
        End Set
    End Property
    Private clrSubtotal4ForeColor As Color


    ''' <summary>
    '''  5层结算行颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("P.小计行5"), DefaultValue(GetType(Color), "-3942757"), PropertyOrder(11)> _
        Public Property Subtotal5BackColor() As Color
        Get
            Return Me.clrSubtotal5BackColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal5BackColor = value
        End Set
    End Property
    Private clrSubtotal5BackColor As Color

    <DisplayName("字体颜色"), Category("P.小计行5"), DefaultValue(GetType(Color), "-16777216"), PropertyOrder(12)> _
    Public Property Subtotal5ForeColor() As Color
        Get
            Return Me.clrSubtotal5ForeColor
        End Get
        Set(ByVal value As Color)
            Me.clrSubtotal5ForeColor = value
        End Set
    End Property
    Private clrSubtotal5ForeColor As Color

    ''' <summary>
    ''' 空白区颜色
    ''' </summary>
    <DisplayName("背景颜色"), Category("Q.空白区"), DefaultValue(GetType(Color), "-8355712"), PropertyOrder(11)> _
    Public Property EmptyBackColor() As Color
        Get
            ' Q.空白区 defines only a background and no text colour, and its default -8355712 is used
            ' by no other property.
            Return Me.clrEmptyBackColor
        End Get
        Set(ByVal value As Color)
            Me.clrEmptyBackColor = value
        End Set
    End Property
    Private clrEmptyBackColor As Color


    ''' <summary>
    ''' 是否显示锁定表标记
    ''' </summary>
    <DisplayName("显示锁定表标记"), Category("外观"), DefaultValue(True), PropertyOrder(12)> _
    Public Property ShowLockTableIcon() As Boolean
        Get
            ' The four marker switches, for table lock, column lock, row lock and sort, declare
            ' True as their default but are False in a new instance, so they stay off until they
            ' are set or reset in the grid.
            Return Me.bolShowLockTableIcon
        End Get
        Set(ByVal value As Boolean)
            Me.bolShowLockTableIcon = value
        End Set
    End Property
    Private bolShowLockTableIcon As Boolean

    ''' <summary>
    ''' 是否显示锁定列标记
    ''' </summary>
    <DisplayName("显示锁定列标记"), Category("外观"), DefaultValue(True), PropertyOrder(13)> _
    Public Property ShowLockColumnIcon() As Boolean
        Get
            ' ShowLockColumnIcon and ShowSortIcon both carry PropertyOrder 13 within the same 外观
            ' category.
            Return Me.bolShowLockColumnIcon
        End Get
        Set(ByVal value As Boolean)
            Me.bolShowLockColumnIcon = value
        End Set
    End Property
    Private bolShowLockColumnIcon As Boolean

    ''' <summary>
    ''' 是否显示锁定行标记，如果显示了行号，则无论该属性如何设置都不显示
    ''' </summary>
    <DisplayName("显示锁定行标记"), Category("外观"), DefaultValue(True), PropertyOrder(14), Description("在不显示行号的时候，是否在行标题处显示锁定行标记。")> _
    Public Property ShowLockRowIcon() As Boolean
        Get
            ' This flag and ShowLineNumber are stored independently, and this class does not apply
            ' the precedence between them. Code that reads these settings must test ShowLineNumber
            ' before it uses this flag.
            Return Me.bolShowLockRowIcon
        End Get
        Set(ByVal value As Boolean)
            Me.bolShowLockRowIcon = value
        End Set
    End Property
    Private bolShowLockRowIcon As Boolean

    ''' <summary>
    ''' 是否显示排序标记
    ''' </summary>
    <Category("外观"), DisplayName("显示排序标记"), PropertyOrder(13), DefaultValue(True)> _
   Public Property ShowSortIcon() As Boolean
        Get
            Return Me.bolShowSortIcon
        End Get
        Set(ByVal value As Boolean)
            Me.bolShowSortIcon = value
        End Set
    End Property
    Private bolShowSortIcon As Boolean

End Class
