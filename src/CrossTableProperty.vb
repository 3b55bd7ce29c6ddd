''' <summary>
''' 交叉表的设置；由它生成交叉表的是 Builder
''' </summary>
Public Class CrossTableProperty
    ''' <summary>
    ''' Holds the builder once it is made; it stays Nothing until Builder is first read.
    ''' </summary>
    Private _Builder As CrossTableBuilder
    ''' <summary>
    ''' The group and total lists are raw text. Their comma-separated format is given only in the
    ''' description attributes.
    ''' </summary>
    Private _CrossTableHGroups As String
    Private _CrossTableVGroups As String
    Private _CrossTableTotals As String
    Private _CrossTableName As String
    Private _CrossTableCaption As String
    Private _CrossTableOrderByTotal As Boolean
    Private _CrossTableHorizontalTotal As Boolean
    Private _CrossTableVerticalTotal As Boolean
    Private _CrossTableFilter As String
    Private _HorizontalProportion As Boolean
    Private _VerticalProportion As Boolean
    Private _HorizontalProportionCaption As String
    Private _VerticalProportionCaption As String
    ''' <summary>
    ''' Decimals is the only field with an initial value, so a new setting reports 2 until it is
    ''' changed. The other fields start at Nothing or False.
    ''' </summary>
    Private _Decimals As Integer = 2
    Private _FromServer As Boolean
    Private _Subtotal As Boolean

    ''' <summary>
    ''' 按本设置生成交叉表的生成器
    ''' </summary>
    Friend ReadOnly Property Builder() As CrossTableBuilder
        Get
            ' The builder is created on first read and cached, so every later read returns the
            ' same instance. It is given this object itself.
            If _Builder Is Nothing Then _Builder = New CrossTableBuilder(Me)
            Return _Builder
        End Get
    End Property

    ''' <summary>
    ''' DisplayName and Description supply the label and help text that a PropertyGrid shows; they
    ''' do not affect the stored value. The fallback to the setting's name that the description
    ''' mentions is not applied here, and the getter can return Nothing.
    ''' </summary>
    <System.ComponentModel.DisplayName("表名"), System.ComponentModel.Description("生成的表的名称，为空时用设置的名称")>
    Public Property CrossTableName() As String
        Get
            Return _CrossTableName
        End Get
        Set(ByVal value As String)
            _CrossTableName = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("标题")>
    Public Property CrossTableCaption() As String
        Get
            Return _CrossTableCaption
        End Get
        Set(ByVal value As String)
            _CrossTableCaption = value
        End Set
    End Property

    ''' <summary>
    ''' The filter text is stored as given, with no parsing or check. Nothing is kept as Nothing.
    ''' </summary>
    <System.ComponentModel.DisplayName("筛选条件"), System.ComponentModel.Description("只统计符合条件的行")>
    Public Property CrossTableFilter() As String
        Get
            Return _CrossTableFilter
        End Get
        Set(ByVal value As String)
            _CrossTableFilter = value
        End Set
    End Property

    ''' <summary>
    ''' Here FromServer is only a stored flag; this class does nothing with it.
    ''' </summary>
    <System.ComponentModel.DisplayName("从服务器统计")>
    Public Property FromServer() As Boolean
        Get
            Return _FromServer
        End Get
        Set(ByVal value As Boolean)
            _FromServer = value
        End Set
    End Property

    ''' <summary>
    ''' The two proportion flags are independent, so both can be on at once.
    ''' </summary>
    <System.ComponentModel.DisplayName("横向占比"), System.ComponentModel.Description("各统计值占本行合计的百分数")>
    Public Property HorizontalProportion() As Boolean
        Get
            Return _HorizontalProportion
        End Get
        Set(ByVal value As Boolean)
            _HorizontalProportion = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("纵向占比"), System.ComponentModel.Description("各统计值占本列合计的百分数")>
    Public Property VerticalProportion() As Boolean
        Get
            Return _VerticalProportion
        End Get
        Set(ByVal value As Boolean)
            _VerticalProportion = value
        End Set
    End Property

    ''' <summary>
    ''' The caption is kept even while HorizontalProportion is False. Nothing here ties the two
    ''' together.
    ''' </summary>
    <System.ComponentModel.DisplayName("横向占比标题")>
    Public Property HorizontalProportionCaption() As String
        Get
            Return _HorizontalProportionCaption
        End Get
        Set(ByVal value As String)
            _HorizontalProportionCaption = value
        End Set
    End Property

    ''' <summary>
    ''' Like the horizontal caption, this is kept whatever VerticalProportion is set to.
    ''' </summary>
    <System.ComponentModel.DisplayName("纵向占比标题")>
    Public Property VerticalProportionCaption() As String
        Get
            Return _VerticalProportionCaption
        End Get
        Set(ByVal value As String)
            _VerticalProportionCaption = value
        End Set
    End Property

    ''' <summary>
    ''' No range check is made, so zero or negative counts are stored unchanged.
    ''' </summary>
    <System.ComponentModel.DisplayName("小数位数")>
    Public Property Decimals() As Integer
        Get
            Return _Decimals
        End Get
        Set(ByVal value As Integer)
            _Decimals = value
        End Set
    End Property

    ''' <summary>
    ''' Subtotal is separate from the total row and total column flags.
    ''' </summary>
    <System.ComponentModel.DisplayName("小计"), System.ComponentModel.Description("第一纵向分组列各值之后加小计行")>
    Public Property Subtotal() As Boolean
        Get
            Return _Subtotal
        End Get
        Set(ByVal value As Boolean)
            _Subtotal = value
        End Set
    End Property

    ''' <summary>
    ''' The group and total lists are single strings stored verbatim. Nothing here splits them or
    ''' checks them for duplicates or empty entries.
    ''' </summary>
    <System.ComponentModel.DisplayName("水平分组列"), System.ComponentModel.Description("以逗号分隔，各值的组合成为列")>
    Public Property CrossTableHGroups() As String
        Get
            Return _CrossTableHGroups
        End Get
        Set(ByVal value As String)
            _CrossTableHGroups = value
        End Set
    End Property

    ''' <summary>
    ''' Per the descriptions, vertical groups form the rows and horizontal groups form the columns.
    ''' Keep the two lists apart when editing.
    ''' </summary>
    <System.ComponentModel.DisplayName("纵向分组列"), System.ComponentModel.Description("以逗号分隔，各值的组合成为行")>
    Public Property CrossTableVGroups() As String
        Get
            Return _CrossTableVGroups
        End Get
        Set(ByVal value As String)
            _CrossTableVGroups = value
        End Set
    End Property

    ''' <summary>
    ''' The description ties the sort order to the first total item, so the order of the entries in
    ''' CrossTableTotals matters when this is on.
    ''' </summary>
    <System.ComponentModel.DisplayName("按合计排序"), System.ComponentModel.Description("各行按第一个统计项的合计降序排列")>
    Public Property CrossTableOrderByTotal() As Boolean
        Get
            Return _CrossTableOrderByTotal
        End Get
        Set(ByVal value As Boolean)
            _CrossTableOrderByTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Despite its Horizontal name, this flag is labeled as the total column, and
    ''' CrossTableVerticalTotal is labeled as the total row.
    ''' </summary>
    <System.ComponentModel.DisplayName("合计列")>
    Public Property CrossTableHorizontalTotal() As Boolean
        Get
            Return _CrossTableHorizontalTotal
        End Get
        Set(ByVal value As Boolean)
            _CrossTableHorizontalTotal = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("合计行")>
    Public Property CrossTableVerticalTotal() As Boolean
        Get
            Return _CrossTableVerticalTotal
        End Get
        Set(ByVal value As Boolean)
            _CrossTableVerticalTotal = value
        End Set
    End Property

    ''' <summary>
    ''' An example in the described format is 平均值(Price),Qty, which averages Price and sums Qty.
    ''' Nothing in this class enforces that format.
    ''' </summary>
    <System.ComponentModel.DisplayName("统计列"), System.ComponentModel.Description("以逗号分隔，写成「统计方式(列名)」时按该方式（求和、平均值、计数、最大值、最小值）统计，只写列名时求和")>
    Public Property CrossTableTotals() As String
        Get
            Return _CrossTableTotals
        End Get
        Set(ByVal value As String)
            _CrossTableTotals = value
        End Set
    End Property

End Class
