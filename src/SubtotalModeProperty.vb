''' <summary>
''' 小计模式的设置：各分组（文字及由它建立的 SubtotalGroup）、小计在数据之前、显示树、溢出节点
''' </summary>
Public Class SubtotalModeProperty
    ''' <summary>
    ''' Caches the groups parsed from _SubtotalGroups. It is rebuilt by the setter and filled lazily
    ''' by Groups.
    ''' </summary>
    Private _Groups As List(Of SubtotalGroup)
    Private _SubtotalGroups As String
    Private _GroupAboveData As Boolean
    Private _TreeVisible As Boolean
    Private _SpillNode As Boolean

    ''' <summary>
    ''' 分组的文字，写入时随之建立各分组
    ''' </summary>
    <System.ComponentModel.DisplayName("分组"), System.ComponentModel.Description("各分组以分号分隔，每个分组写成「分组列:统计列,统计列」，分组列为空时统计全部行（合计）；统计列写成「统计方式(列名)」时按该方式（求和、平均值、计数、最大值、最小值）统计，只写列名时求和")>
    Public Property SubtotalGroups() As String
        Get
            Return _SubtotalGroups
        End Get
        Set(ByVal value As String)
            ' Parsing happens before the text is stored. If Parse throws, neither field changes
            ' and the old text and groups stay in step.
            _Groups = SubtotalGroup.Parse(value)
            _SubtotalGroups = value
        End Set
    End Property

    ''' <summary>
    ''' 由分组的文字建立的各分组
    ''' </summary>
    Friend ReadOnly Property Groups() As List(Of SubtotalGroup)
        Get
            ' This runs when the text was never set through the property, or when Parse produced
            ' Nothing; then the current text, possibly Nothing, is parsed again. Otherwise the
            ' same list instance is returned until the setter replaces it.
            If _Groups Is Nothing Then _Groups = SubtotalGroup.Parse(_SubtotalGroups)
            Return _Groups
        End Get
    End Property

    ''' <summary>
    ''' The three display flags are plain stored values and do not affect the parsed groups.
    ''' </summary>
    <System.ComponentModel.DisplayName("小计在数据之前")>
    Public Property GroupAboveData() As Boolean
        Get
            Return _GroupAboveData
        End Get
        Set(ByVal value As Boolean)
            _GroupAboveData = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("显示树")>
    Public Property TreeVisible() As Boolean
        Get
            Return _TreeVisible
        End Get
        Set(ByVal value As Boolean)
            _TreeVisible = value
        End Set
    End Property

    <System.ComponentModel.DisplayName("溢出节点")>
    Public Property SpillNode() As Boolean
        Get
            Return _SpillNode
        End Get
        Set(ByVal value As Boolean)
            _SpillNode = value
        End Set
    End Property

End Class
