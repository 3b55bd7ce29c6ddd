''' <summary>
''' 分组表的设置；由它生成分组表的是 Builder
''' </summary>
Public Class GroupTableProperty
    ''' <summary>
    ''' Holds the builder once it is made; it stays Nothing until Builder is first read.
    ''' </summary>
    Private _Builder As GroupTableBuilder
    Private _GroupTableGroups As String
    Private _GroupTableTotals As String
    Private _GroupTableName As String
    Private _GroupTableCaption As String
    Private _GroupTableFilter As String
    Private _GrandProportion As Boolean
    Private _GroupProportion As Boolean
    Private _SamePeriodGrowth As Boolean
    Private _CircleGrowth As Boolean
    Private _VerticalTotal As Boolean
    ''' <summary>
    ''' Decimals starts at 2. The strings start as Nothing and the flags start as False.
    ''' </summary>
    Private _Decimals As Integer = 2
    Private _FromServer As Boolean
    Private _Subtotal As Boolean

    ''' <summary>
    ''' 按本设置生成分组表的生成器
    ''' </summary>
    Friend ReadOnly Property Builder() As GroupTableBuilder
        Get
            ' The builder is created on first read and then reused, so every caller shares one
            ' instance. It is given this object itself.
            If _Builder Is Nothing Then _Builder = New GroupTableBuilder(Me)
            Return _Builder
        End Get
    End Property

    ''' <summary>
    ''' The description promises a fallback when the name is empty, but the getter returns the
    ''' stored value, including Nothing.
    ''' </summary>
    <System.ComponentModel.DisplayName("表名"), System.ComponentModel.Description("生成的表的名称，为空时用设置的名称")>
    Public Property GroupTableName() As String
        Get
            Return _GroupTableName
        End Get
        Set(ByVal value As String)
            _GroupTableName = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("标题")>
    Public Property GroupTableCaption() As String
        Get
            Return _GroupTableCaption
        End Get
        Set(ByVal value As String)
            _GroupTableCaption = value
        End Set
    End Property

    ''' <summary>
    ''' The filter is stored unchecked, and an empty or Nothing value is kept as it is.
    ''' </summary>
    <System.ComponentModel.DisplayName("筛选条件"), System.ComponentModel.Description("只统计符合条件的行")>
    Public Property GroupTableFilter() As String
        Get
            Return _GroupTableFilter
        End Get
        Set(ByVal value As String)
            _GroupTableFilter = value
        End Set
    End Property

    ''' <summary>
    ''' GrandProportion and GroupProportion are separate flags and can both be set.
    ''' </summary>
    <System.ComponentModel.DisplayName("总占比"), System.ComponentModel.Description("各统计值占全部的百分数")>
    Public Property GrandProportion() As Boolean
        Get
            Return _GrandProportion
        End Get
        Set(ByVal value As Boolean)
            _GrandProportion = value
        End Set
    End Property

    ''' <summary>
    ''' FromServer is only stored here; this class does nothing with it.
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

    <System.ComponentModel.DisplayName("组占比"), System.ComponentModel.Description("各统计值占上一级分组的百分数")>
    Public Property GroupProportion() As Boolean
        Get
            Return _GroupProportion
        End Get
        Set(ByVal value As Boolean)
            _GroupProportion = value
        End Set
    End Property

    ''' <summary>
    ''' Per the description, year-on-year growth compares a row with the previous value of the first
    ''' group column when the other group columns match. The order of GroupTableGroups therefore
    ''' changes what this compares.
    ''' </summary>
    <System.ComponentModel.DisplayName("同比"), System.ComponentModel.Description("比第一分组列上一个值（其余分组列相同）增长的百分数")>
    Public Property SamePeriodGrowth() As Boolean
        Get
            Return _SamePeriodGrowth
        End Get
        Set(ByVal value As Boolean)
            _SamePeriodGrowth = value
        End Set
    End Property

    ''' <summary>
    ''' Per the description, period-on-period growth compares a row with the row before it in the
    ''' same parent group.
    ''' </summary>
    <System.ComponentModel.DisplayName("环比"), System.ComponentModel.Description("比同一上级分组中上一行增长的百分数")>
    Public Property CircleGrowth() As Boolean
        Get
            Return _CircleGrowth
        End Get
        Set(ByVal value As Boolean)
            _CircleGrowth = value
        End Set
    End Property

    ''' <summary>
    ''' This total-row flag is independent of Subtotal.
    ''' </summary>
    <System.ComponentModel.DisplayName("合计行")>
    Public Property VerticalTotal() As Boolean
        Get
            Return _VerticalTotal
        End Get
        Set(ByVal value As Boolean)
            _VerticalTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Subtotals follow the first group column, so reordering GroupTableGroups changes where they
    ''' appear.
    ''' </summary>
    <System.ComponentModel.DisplayName("小计"), System.ComponentModel.Description("第一分组列各值之后加小计行")>
    Public Property Subtotal() As Boolean
        Get
            Return _Subtotal
        End Get
        Set(ByVal value As Boolean)
            _Subtotal = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as given. No limit stops zero or negative values.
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
    ''' Groups and totals are plain strings with no splitting or validation at this point.
    ''' </summary>
    <System.ComponentModel.DisplayName("分组列"), System.ComponentModel.Description("以逗号分隔")>
    Public Property GroupTableGroups() As String
        Get
            Return _GroupTableGroups
        End Get
        Set(ByVal value As String)
            _GroupTableGroups = value
        End Set
    End Property

    ''' <summary>
    ''' An entry is either a method name with a column in parentheses, or a plain column name, which
    ''' the description says is summed.
    ''' </summary>
    <System.ComponentModel.DisplayName("统计列"), System.ComponentModel.Description("以逗号分隔，写成「统计方式(列名)」时按该方式（求和、平均值、计数、最大值、最小值）统计，只写列名时求和")>
    Public Property GroupTableTotals() As String
        Get
            Return _GroupTableTotals
        End Get
        Set(ByVal value As String)
            _GroupTableTotals = value
        End Set
    End Property

End Class
