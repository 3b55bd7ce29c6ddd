' Wraps one C1 XLRow and passes height, page break, visibility and style straight through to it;
' RowCollection.Item builds a new Row on each lookup.
Option Compare Text

Namespace XLS
Partial Public Class Row

#Region "声明"

    Friend XLRow As C1.C1Excel.XLRow

    Friend Sub New(ByVal Row As C1.C1Excel.XLRow)
        ' Only a reference is kept, so every change made through this Row acts on that XLRow
        ' itself.
        Me.XLRow = Row

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取或设置行的高度。
    ''' </summary>
    Public Property Height() As Integer
        Get
            Return XLRow.Height
        End Get
        Set(ByVal value As Integer)
            XLRow.Height = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指定是否在行前插入分页符。
    ''' </summary>
    Public Property PageBreak() As Boolean
        Get
            Return XLRow.PageBreak
        End Get
        Set(ByVal value As Boolean)
            XLRow.PageBreak = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示行是否可见。
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            Return XLRow.Visible
        End Get
        Set(ByVal value As Boolean)
            XLRow.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置行的样式。
    ''' </summary>
    Public Property Style() As Style
        Get
            ' Each read wraps the row's current XLStyle in a new Style; the setter reads
            ' value.XLStyle, so assigning Nothing throws NullReferenceException.
            Return New Style(XLRow.Style)
        End Get
        Set(ByVal value As Style)
            XLRow.Style = value.XLStyle
        End Set
    End Property

#End Region

End Class
End Namespace
