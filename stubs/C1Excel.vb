' Stand-in for the outside spreadsheet library C1.C1Excel. It holds only the members the program
' calls (the wrappers in src/XLS): an in-memory workbook of sheets, cells, rows, columns, styles and
' print settings. No caller loads or saves a book, so nothing here reads or writes a file.

Namespace C1.C1Excel

    ''' <summary>
    ''' 内存中的工作簿：默认字体、公式保留开关和工作表集合。
    ''' </summary>
    Public Class C1XLBook

        Public Sub New()
            Sheets = New XLSheetCollection(Me)
        End Sub

        ''' <summary>
        ''' 未单独设置字体的样式使用此字体。
        ''' </summary>
        Public Property DefaultFont As Font = SystemFonts.DefaultFont

        Public Property KeepFormulas As Boolean

        Public ReadOnly Property Sheets As XLSheetCollection

    End Class

    ''' <summary>
    ''' 工作簿的工作表，按位置或名称取得。新工作簿含一个工作表。
    ''' </summary>
    Public Class XLSheetCollection

        Private ReadOnly _sheets As New List(Of XLSheet)

        Friend Sub New(ByVal book As C1XLBook)
            _sheets.Add(New XLSheet(book, "Sheet1"))
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As XLSheet
            Get
                Return _sheets(index)
            End Get
        End Property

        ''' <summary>
        ''' 按名称（不区分大小写）取得工作表；没有该名称时返回 Nothing。
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal name As String) As XLSheet
            Get
                Return _sheets.Find(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _sheets.Count
            End Get
        End Property

        Public Property SelectedIndex As Integer

    End Class

    ''' <summary>
    ''' 一个工作表：单元格、行、列和打印设置。行、列和单元格在首次取用时创建。
    ''' </summary>
    Public Class XLSheet

        Friend ReadOnly Name As String

        Friend Sub New(ByVal book As C1XLBook, ByVal name As String)
            Me.Name = name
            Rows = New XLRowCollection(book)
            Columns = New XLColumnCollection(book)
        End Sub

        Public ReadOnly Property Rows As XLRowCollection

        Public ReadOnly Property Columns As XLColumnCollection

        Public ReadOnly Property PrintSettings As New XLPrintSettings

        ''' <summary>
        ''' 取得指定行列处的单元格；工作表随之扩展到该行和该列。
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As XLCell
            Get
                ' Reading Columns(col) grows the column collection to this column, as Rows(row) does for rows.
                Dim column As XLColumn = Columns(col)
                Return Rows(row).Cell(col)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' 单元格、行和列共用：样式在首次读取时才创建。
    ''' </summary>
    Public MustInherit Class XLStyledObject

        Friend ReadOnly _book As C1XLBook
        Friend _style As XLStyle

        Friend Sub New(ByVal book As C1XLBook)
            _book = book
        End Sub

        Public Property Style As XLStyle
            Get
                If _style Is Nothing Then _style = New XLStyle(_book)
                Return _style
            End Get
            Set(ByVal value As XLStyle)
                _style = value
            End Set
        End Property

    End Class

    Public Class XLCell
        Inherits XLStyledObject

        Friend Sub New(ByVal book As C1XLBook)
            MyBase.New(book)
        End Sub

        Public Property Value As Object

        ''' <summary>
        ''' 单元格值的文本；没有值时为空字符串。
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                Return Convert.ToString(Value)
            End Get
        End Property

        Public Property Hyperlink As String

        Public Property Formula As String

    End Class

    Public Class XLRow
        Inherits XLStyledObject

        Private ReadOnly _cells As New List(Of XLCell)

        Friend Sub New(ByVal book As C1XLBook)
            MyBase.New(book)
        End Sub

        Public Property Height As Integer

        Public Property PageBreak As Boolean

        Public Property Visible As Boolean = True

        Friend Function Cell(ByVal col As Integer) As XLCell
            While _cells.Count <= col
                _cells.Add(New XLCell(_book))
            End While
            Return _cells(col)
        End Function

    End Class

    Public Class XLColumn
        Inherits XLStyledObject

        Friend Sub New(ByVal book As C1XLBook)
            MyBase.New(book)
        End Sub

        Public Property Width As Integer

        Public Property PageBreak As Boolean

        Public Property Visible As Boolean = True

    End Class

    ''' <summary>
    ''' 工作表的行；取用超出末尾的行时集合扩展到该行。
    ''' </summary>
    Public Class XLRowCollection

        Private ReadOnly _book As C1XLBook
        Private ReadOnly _rows As New List(Of XLRow)

        Friend Sub New(ByVal book As C1XLBook)
            _book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        ''' <summary>
        ''' 上冻结区域的行数。
        ''' </summary>
        Public Property Frozen As Integer

        Default Public ReadOnly Property Item(ByVal index As Integer) As XLRow
            Get
                While _rows.Count <= index
                    _rows.Add(New XLRow(_book))
                End While
                Return _rows(index)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' 工作表的列；取用超出末尾的列时集合扩展到该列。
    ''' </summary>
    Public Class XLColumnCollection

        Private ReadOnly _book As C1XLBook
        Private ReadOnly _columns As New List(Of XLColumn)

        Friend Sub New(ByVal book As C1XLBook)
            _book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _columns.Count
            End Get
        End Property

        ''' <summary>
        ''' 左冻结区域的列数。
        ''' </summary>
        Public Property Frozen As Integer

        Default Public ReadOnly Property Item(ByVal index As Integer) As XLColumn
            Get
                While _columns.Count <= index
                    _columns.Add(New XLColumn(_book))
                End While
                Return _columns(index)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' 单元格、行或列的格式。未设置字体时使用工作簿的默认字体；各 Font* 属性读写同一字体。
    ''' </summary>
    Public Class XLStyle

        Private ReadOnly _book As C1XLBook
        Private _font As Font

        Friend Sub New(ByVal book As C1XLBook)
            _book = book
        End Sub

        Public Property AlignHorz As XLAlignHorzEnum
        Public Property AlignVert As XLAlignVertEnum
        Public Property BackColor As Color
        Public Property ForeColor As Color

        Public Property BorderBottom As XLLineStyleEnum
        Public Property BorderLeft As XLLineStyleEnum
        Public Property BorderTop As XLLineStyleEnum
        Public Property BorderRight As XLLineStyleEnum
        Public Property BorderColorBottom As Color
        Public Property BorderColorLeft As Color
        Public Property BorderColorTop As Color
        Public Property BorderColorRight As Color

        Public Property Diagonal As XLDiagonalEnum
        Public Property DiagonalStyle As XLLineStyleEnum
        Public Property DiagonalColor As Color

        Public Property Format As String
        Public Property Locked As Boolean
        Public Property Rotation As Integer
        Public Property WordWrap As Boolean

        Public Property Font As Font
            Get
                Return If(_font, _book.DefaultFont)
            End Get
            Set(ByVal value As Font)
                _font = value
            End Set
        End Property

        Public Property FontName As String
            Get
                Return Font.Name
            End Get
            Set(ByVal value As String)
                Font = New Font(value, Font.SizeInPoints, Font.Style)
            End Set
        End Property

        ''' <summary>
        ''' 字号，以磅为单位。
        ''' </summary>
        Public Property FontSize As Single
            Get
                Return Font.SizeInPoints
            End Get
            Set(ByVal value As Single)
                Font = New Font(Font.Name, value, Font.Style)
            End Set
        End Property

        Public Property FontBold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Bold, value)
            End Set
        End Property

        Public Property FontItalic As Boolean
            Get
                Return Font.Italic
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Italic, value)
            End Set
        End Property

        Public Property FontStrikeout As Boolean
            Get
                Return Font.Strikeout
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Strikeout, value)
            End Set
        End Property

        Public Property FontUnderline As Boolean
            Get
                Return Font.Underline
            End Get
            Set(ByVal value As Boolean)
                SetFontStyle(FontStyle.Underline, value)
            End Set
        End Property

        Private Sub SetFontStyle(ByVal flag As FontStyle, ByVal value As Boolean)
            Font = New Font(Font, If(value, Font.Style Or flag, Font.Style And Not flag))
        End Sub

    End Class

    ''' <summary>
    ''' 工作表的打印设置。
    ''' </summary>
    Public Class XLPrintSettings
        Public Property BlackAndWhite As Boolean
        Public Property CenterHorizontal As Boolean
        Public Property CenterVertical As Boolean
        Public Property PrintGridlines As Boolean
        Public Property PrintHeaders As Boolean
        Public Property StartPage As Integer
        Public Property PrintPagesInRows As Boolean
        Public Property Header As String
        Public Property Footer As String
        Public Property MarginFooter As Double
        Public Property MarginHeader As Double
        Public Property MarginBottom As Double
        Public Property MarginLeft As Double
        Public Property MarginRight As Double
        Public Property MarginTop As Double
        Public Property Landscape As Boolean
        Public Property PaperKind As Integer
        Public Property AutoScale As Boolean
        ''' <summary>
        ''' 缩放百分比，新设置为 100。
        ''' </summary>
        Public Property ScalingFactor As Integer = 100
        Public Property FitPagesAcross As Integer
        Public Property FitPagesDown As Integer
    End Class

    ''' <summary>
    ''' 工作表中的图片；程序只把它用作字段类型。
    ''' </summary>
    Public Class XLPictureShape
    End Class

    ''' <summary>
    ''' 数值与 Evvivia.XLS.AlignHorzEnum 相同。
    ''' </summary>
    Public Enum XLAlignHorzEnum
        Undefined = -1
        General = 0
        Left = 1
        Center = 2
        Right = 3
        Fill = 4
        Justify = 5
        Selection = 6
    End Enum

    ''' <summary>
    ''' 数值与 Evvivia.XLS.AlignVertEnum 相同。
    ''' </summary>
    Public Enum XLAlignVertEnum
        Undefined = -1
        Top = 0
        Center = 1
        Bottom = 2
        Justify = 3
    End Enum

    ''' <summary>
    ''' 数值与 Evvivia.XLS.LineStyleEnum 相同。
    ''' </summary>
    Public Enum XLLineStyleEnum
        None = 0
        Thin = 1
        Medium = 2
        Dashed = 3
        Dotted = 4
        Thick = 5
        [Double] = 6
        Hair = 7
        MediumDashed = 8
        ThinDashDotted = 9
        MediumDashDotted = 10
        ThinDashDotDotted = 11
        MediumDashDotDotted = 12
        SlantedMediumDashDotted = 13
    End Enum

    ''' <summary>
    ''' 数值与 Evvivia.XLS.DiagonalEnum 相同。
    ''' </summary>
    Public Enum XLDiagonalEnum
        None = 0
        Forward = 1
        Backward = 2
    End Enum

End Namespace
