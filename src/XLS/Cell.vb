Option Compare Text

Namespace XLS
''' <summary>
''' Refers to a cell by sheet and row and column index, or wraps the XLCell it is made with. Each
''' property uses that XLCell, or else looks the cell up again on the sheet.
''' </summary>
Public Class Cell

#Region "变量"

    Private _sheet As C1.C1Excel.XLSheet
    Private _cell As C1.C1Excel.XLCell
    Private _rowIndex As Integer
    Private _columnIndex As Integer

#End Region

#Region "构造函数"

    ''' <summary>
    ''' 使用指定的工作表和行列索引创建单元格。
    ''' </summary>
    Friend Sub New(ByVal Sheet As C1.C1Excel.XLSheet, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer)
        Me._sheet = Sheet
        Me._rowIndex = RowIndex
        Me._columnIndex = ColumnIndex

    End Sub

    ''' <summary>
    ''' 包装指定的单元格。
    ''' </summary>
    Friend Sub New(ByVal Cell As C1.C1Excel.XLCell)
        Me._cell = Cell
    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取或设置单元格的值。
    ''' </summary>
    Public Property Value() As Object
        Get
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            Return xlCell.Value

        End Get
        Set(ByVal Value As Object)
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            xlCell.Value = Value

        End Set
    End Property

    ''' <summary>
    ''' 返回单元格的文本值
    ''' </summary>
    Public ReadOnly Property Text() As String
        Get
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            ' Text is the text C1 gives for the cell, while Value keeps the stored object.
            Return xlCell.Text

        End Get

    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示单元格的超级链接。
    ''' </summary>
    Public Property Hyperlink() As String
        Get
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            Return xlCell.Hyperlink

        End Get
        Set(ByVal Value As String)
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            xlCell.Hyperlink = Value

        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格的样式。
    ''' </summary>
    Public Property Style() As Style
        Get
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            ' Returns a new wrapper on each read, so compare Style objects by their properties,
            ' not by reference.
            Return New Style(xlCell.Style)
        End Get
        Set(ByVal Value As Style)
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            ' Assigns the exact XLStyle held by Value, so cells given the same Style share it and
            ' later changes show on all of them.
            xlCell.Style = Value.XLStyle
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格的公式。
    ''' </summary>
    Public Property Formula() As String
        Get
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            Return xlCell.Formula

        End Get
        Set(ByVal Value As String)
            Dim xlCell As C1.C1Excel.XLCell = If(_cell, _sheet(_rowIndex, _columnIndex))
            xlCell.Formula = Value

        End Set
    End Property

#End Region


End Class
End Namespace
