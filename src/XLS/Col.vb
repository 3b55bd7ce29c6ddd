' Wraps one C1 XLColumn and passes width, page break, visibility and style straight through to it;
' ColColection.Item builds a new Col on each lookup.
Option Compare Text

Namespace XLS
Partial Public Class Col

#Region "声明"

    Friend XLCol As C1.C1Excel.XLColumn

    Friend Sub New(ByVal Column As C1.C1Excel.XLColumn)
        ' Only a reference is kept, so every change made through this Col acts on that XLColumn
        ' itself.
        Me.XLCol = Column

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取或设置列的宽度。
    ''' </summary>
    Public Property Width() As Integer
        Get
            Return XLCol.Width
        End Get
        Set(ByVal value As Integer)
            XLCol.Width = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指定是否在列前插入分页符。
    ''' </summary>
    Public Property PageBreak() As Boolean
        Get
            Return XLCol.PageBreak
        End Get
        Set(ByVal value As Boolean)
            XLCol.PageBreak = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示列是否可见。
    ''' </summary>
    Public Property Visible() As Boolean
        Get
            Return XLCol.Visible
        End Get
        Set(ByVal value As Boolean)
            XLCol.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置列的样式。
    ''' </summary>
    Public Property Style() As Style
        Get
            ' Each read wraps the column's current XLStyle in a new Style; the setter reads
            ' value.XLStyle, so assigning Nothing throws NullReferenceException.
            Return New Style(XLCol.Style)
        End Get
        Set(ByVal value As Style)
            XLCol.Style = value.XLStyle
        End Set
    End Property

#End Region

End Class
End Namespace
