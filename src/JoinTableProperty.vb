''' <summary>
''' 关联表的设置：基表与各关联表按列连接，取所列各列，再筛选、排序、去除重复行、取前几行
''' </summary>
Public Class JoinTableProperty
    ''' <summary>
    ''' Every setting here is stored as text or a flag. This class does no parsing, validation or
    ''' query building.
    ''' </summary>
    Private _BaseTable As String
    Private _LinkTables As String
    Private _Columns As String
    Private _Filter As String
    Private _Order As String
    Private _Top As String
    Private _Distinct As Boolean

    ''' <summary>
    ''' The explicit empty constructor leaves all fields at their defaults, so every string starts
    ''' as Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The empty-means-current-table rule is not applied here; the stored value is returned as is.
    ''' </summary>
    <System.ComponentModel.DisplayName("基表"), System.ComponentModel.Description("为空时为当前表")>
    Public Property BaseTable() As String
        Get
            Return _BaseTable
        End Get
        Set(ByVal value As String)
            _BaseTable = value
        End Set
    End Property

    ''' <summary>
    ''' An example in the described format is Left Orders:ID=CustID;Items:Orders.ID=OrderID. The
    ''' second link has no join keyword, so it would be an Inner join.
    ''' </summary>
    <System.ComponentModel.DisplayName("关联表"), System.ComponentModel.Description("各关联表以分号分隔，每个写成「[Inner|Left|Right ]表名:列=关联列,列=关联列」，左边的列属于基表或写成「表名.列名」；不写连接方式时为 Inner")>
    Public Property LinkTables() As String
        Get
            Return _LinkTables
        End Get
        Set(ByVal value As String)
            _LinkTables = value
        End Set
    End Property

    ''' <summary>
    ''' The fallback to all columns when this is empty is not applied here either.
    ''' </summary>
    <System.ComponentModel.DisplayName("列"), System.ComponentModel.Description("以逗号分隔的「表名.列名」或基表的列名，为空时为各表的全部列")>
    Public Property Columns() As String
        Get
            Return _Columns
        End Get
        Set(ByVal value As String)
            _Columns = value
        End Set
    End Property

    ''' <summary>
    ''' The filter and order texts are stored verbatim, without any check.
    ''' </summary>
    <System.ComponentModel.DisplayName("筛选条件")>
    Public Property Filter() As String
        Get
            Return _Filter
        End Get
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("排序")>
    Public Property Order() As String
        Get
            Return _Order
        End Get
        Set(ByVal value As String)
            _Order = value
        End Set
    End Property

    ''' <summary>
    ''' Top is held as text and is not parsed here, so a non-numeric value is accepted when it is
    ''' set.
    ''' </summary>
    <System.ComponentModel.DisplayName("前几行"), System.ComponentModel.Description("只保留前几行，为空时保留全部行")>
    Public Property Top() As String
        Get
            Return _Top
        End Get
        Set(ByVal value As String)
            _Top = value
        End Set
    End Property

    ''' <summary>
    ''' Distinct is stored separately from Top. The description lists filter, sort, distinct and top
    ''' in that sequence.
    ''' </summary>
    <System.ComponentModel.DisplayName("去除重复行")>
    Public Property Distinct() As Boolean
        Get
            Return _Distinct
        End Get
        Set(ByVal value As Boolean)
            _Distinct = value
        End Set
    End Property

End Class
