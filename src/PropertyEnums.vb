Option Compare Text

#Region "属性表枚举"
''' <summary>
''' 三态逻辑值：否、是、默认（沿用上一级设置）。False = 0，True = 1。
''' </summary>
Public Enum BooleanEnum
    FalseString = 0
    TrueString = 1
    [Default] = 2
End Enum

''' <summary>
''' 关联表的查找方向。
''' </summary>
Public Enum RelationPathEnum
    ParentToChild
    ChildToParent
End Enum

''' <summary>
''' 文本对齐方式。
''' </summary>
Public Enum TextAlignEnum
    [Default]
    Left
    Center
    Right
End Enum

''' <summary>
''' 日期时间列的显示格式。
''' </summary>
Public Enum DateTimeFormatEnum
    [Default]
    [Date]
    DateTime
    DateLongTime
    ShortTime
    LongTime
End Enum

''' <summary>
''' 窗口停靠位置。
''' </summary>
Public Enum DockAreaEnum
    [Default]
    Document
    Left
    Right
    Bottom
End Enum

''' <summary>
''' 数据字典类型。
''' </summary>
Public Enum DataMapTypeEnum
    None
    List
    Table
End Enum

''' <summary>
''' 图形字典类型。
''' </summary>
Public Enum ImageMapTypeEnum
    None
    List
    Table
End Enum

''' <summary>
''' 扩展列类型。
''' </summary>
Public Enum ExtendColumnTypeEnum
    None
    File
    Image
End Enum

''' <summary>
''' 表的类型。
''' </summary>
Public Enum TableTypeEnum
    Table
    Query
End Enum

''' <summary>
''' 网格线方向。
''' </summary>
Public Enum GridLineDirectionEnum
    None
    Horizontal
    Vertical
    All
End Enum

''' <summary>
''' 网格线类型。
''' </summary>
Public Enum GridStyleEnum
    Flat
    Raised
    Inset
End Enum

''' <summary>
''' 网格线宽度。
''' </summary>
Public Enum GridWidthEnum
    One = 1
    Two = 2
End Enum

''' <summary>
''' 单元格合并方式。
''' </summary>
Public Enum MergeModeEnum
    None
    Free
    RestrictColumns
End Enum

''' <summary>
''' 表视图设置的类型。
''' </summary>
Public Enum TableViewSettingEnum
    Columns
    Filter
    Sort
End Enum

''' <summary>
''' 用户类型。
''' </summary>
Public Enum UserTypeEnum
    User
    Administrator
    Developer
End Enum

''' <summary>
''' 备份周期。
''' </summary>
Public Enum PeriodEnum
    None
    Day
    Week
    Month
End Enum

''' <summary>
''' 导出到 Excel 时的对齐方式；Automatic = 0 表示未设置。
''' </summary>
Public Enum AlignmentEnum
    Automatic
    Left
    Center
    Right
End Enum

''' <summary>
''' 线条方向。
''' </summary>
Public Enum LineDirectionEnum
    Horizontal
    Vertical
End Enum

''' <summary>
''' 线型，数值与 System.Drawing.Drawing2D.DashStyle 相同。
''' </summary>
Public Enum DashStyleEnum
    Solid
    Dash
    Dot
    DashDot
    DashDotDot
End Enum

''' <summary>
''' 统计方式。
''' </summary>
Public Enum AggregateEnum
    Sum
    Average
    Count
    Max
    Min
End Enum

''' <summary>
''' 启动画面的状态。
''' </summary>
Public Enum SplashFormStateEnum
    Loading
    Logon
    Closed
End Enum

''' <summary>
''' 行状态筛选。
''' </summary>
Public Enum StateFilterEnum
    All
    Added
    Modified
    Unchanged
End Enum

''' <summary>
''' 关联表的连接方式。
''' </summary>
Public Enum JoinModeEnum
    Inner
    Left
    Right
End Enum

''' <summary>
''' 扩展表设置的类型。
''' </summary>
Public Enum ExtendTablePropertyTypeEnum
    GroupTable
    CrossTable
    TableView
    SubtotalMode
    JoinTable
End Enum

''' <summary>
''' 窗口停靠后的排列方式。
''' </summary>
Public Enum DockArrageTypeEnum
    None
    Tab
    Tile
End Enum
#End Region
