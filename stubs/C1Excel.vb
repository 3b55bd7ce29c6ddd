' Stand-in for the outside spreadsheet library C1.C1Excel. It holds only the members the program
' calls (the wrappers in src/XLS and the screens that load or save a book): an in-memory workbook of
' sheets, cells, rows, columns, styles and print settings. It does not read or write the .xls/.xlsx
' formats itself: C1XLBook.Load and Save hand that to the NPOI package (NPOI.HSSF for .xls,
' NPOI.XSSF for .xlsx).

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

#Region "读写文件"

        ''' <summary>
        ''' 从 .xls 或 .xlsx 文件读入工作簿，替换现有的全部工作表。KeepFormulas 为 True 时同时读入公式。
        ''' </summary>
        Public Sub Load(ByVal fileName As String)
            Dim wb As NPOI.SS.UserModel.IWorkbook
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                wb = NPOI.SS.UserModel.WorkbookFactory.Create(fs)
            End Using
            Dim styles As New Dictionary(Of Short, XLStyle)
            Sheets.Clear()
            For i As Integer = 0 To wb.NumberOfSheets - 1
                Dim sheet As New XLSheet(Me, wb.GetSheetName(i))
                sheet.LoadFrom(wb, wb.GetSheetAt(i), styles)
                Sheets.Add(sheet)
            Next
            Sheets.SelectedIndex = wb.ActiveSheetIndex
        End Sub

        ''' <summary>
        ''' 把工作簿写入文件：扩展名为 .xlsx 时写 Excel 2007 格式，否则写 Excel 97-2003 (.xls) 格式。
        ''' </summary>
        Public Sub Save(ByVal fileName As String)
            Dim wb As NPOI.SS.UserModel.IWorkbook
            If IO.Path.GetExtension(fileName).Equals(".xlsx", StringComparison.OrdinalIgnoreCase) Then
                wb = New NPOI.XSSF.UserModel.XSSFWorkbook()
            Else
                wb = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim defaultFont As NPOI.SS.UserModel.IFont = wb.GetFontAt(0)
            defaultFont.FontName = Me.DefaultFont.Name
            defaultFont.FontHeightInPoints = Me.DefaultFont.SizeInPoints
            Dim styles As New Dictionary(Of XLStyle, NPOI.SS.UserModel.ICellStyle)
            For i As Integer = 0 To Sheets.Count - 1
                Sheets(i).SaveTo(wb, wb.CreateSheet(Sheets(i).Name), styles)
            Next
            If Sheets.SelectedIndex > 0 AndAlso Sheets.SelectedIndex < Sheets.Count Then wb.SetActiveSheet(Sheets.SelectedIndex)
            Using fs As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                wb.Write(fs)
            End Using
        End Sub

        ''' <summary>
        ''' 文件中的样式转为本工作簿的样式；同一文件样式只转一次。
        ''' </summary>
        Friend Function StyleFrom(ByVal wb As NPOI.SS.UserModel.IWorkbook, ByVal cs As NPOI.SS.UserModel.ICellStyle, ByVal styles As Dictionary(Of Short, XLStyle)) As XLStyle
            If cs Is Nothing OrElse cs.Index = 0 Then Return Nothing
            Dim st As XLStyle = Nothing
            If styles.TryGetValue(cs.Index, st) Then Return st
            st = New XLStyle(Me)
            st.AlignHorz = CType(CInt(cs.Alignment), XLAlignHorzEnum)
            st.AlignVert = CType(CInt(cs.VerticalAlignment), XLAlignVertEnum)
            st.WordWrap = cs.WrapText
            st.Locked = cs.IsLocked
            st.Rotation = cs.Rotation
            If cs.DataFormat <> 0 Then st.Format = cs.GetDataFormatString()
            st.BorderLeft = CType(CInt(cs.BorderLeft), XLLineStyleEnum)
            st.BorderTop = CType(CInt(cs.BorderTop), XLLineStyleEnum)
            st.BorderRight = CType(CInt(cs.BorderRight), XLLineStyleEnum)
            st.BorderBottom = CType(CInt(cs.BorderBottom), XLLineStyleEnum)
            If cs.FillPattern = NPOI.SS.UserModel.FillPattern.SolidForeground Then st.BackColor = ColorFrom(cs.FillForegroundColorColor)
            Dim f As NPOI.SS.UserModel.IFont = cs.GetFont(wb)
            Dim fs As FontStyle = If(f.IsBold, FontStyle.Bold, FontStyle.Regular) Or If(f.IsItalic, FontStyle.Italic, FontStyle.Regular) Or _
                If(f.IsStrikeout, FontStyle.Strikeout, FontStyle.Regular) Or If(f.Underline <> NPOI.SS.UserModel.FontUnderlineType.None, FontStyle.Underline, FontStyle.Regular)
            st.Font = New Font(f.FontName, CSng(f.FontHeightInPoints), fs)
            If TypeOf f Is NPOI.XSSF.UserModel.XSSFFont Then
                st.ForeColor = ColorFrom(DirectCast(f, NPOI.XSSF.UserModel.XSSFFont).GetXSSFColor())
            ElseIf TypeOf f Is NPOI.HSSF.UserModel.HSSFFont Then
                st.ForeColor = ColorFrom(DirectCast(f, NPOI.HSSF.UserModel.HSSFFont).GetHSSFColor(DirectCast(wb, NPOI.HSSF.UserModel.HSSFWorkbook)))
            End If
            styles.Add(cs.Index, st)
            Return st
        End Function

        Private Shared Function ColorFrom(ByVal c As NPOI.SS.UserModel.IColor) As Color
            If c Is Nothing OrElse c.RGB Is Nothing Then Return Color.Empty
            Return Color.FromArgb(c.RGB(0), c.RGB(1), c.RGB(2))
        End Function

        ''' <summary>
        ''' 本工作簿的样式转为文件的样式；同一样式只建一个文件样式。
        ''' </summary>
        Friend Shared Function StyleTo(ByVal wb As NPOI.SS.UserModel.IWorkbook, ByVal st As XLStyle, ByVal styles As Dictionary(Of XLStyle, NPOI.SS.UserModel.ICellStyle)) As NPOI.SS.UserModel.ICellStyle
            If st Is Nothing Then Return Nothing
            Dim cs As NPOI.SS.UserModel.ICellStyle = Nothing
            If styles.TryGetValue(st, cs) Then Return cs
            cs = wb.CreateCellStyle()
            If st.AlignHorz >= 0 Then cs.Alignment = CType(CInt(st.AlignHorz), NPOI.SS.UserModel.HorizontalAlignment)
            If st.AlignVert >= 0 Then cs.VerticalAlignment = CType(CInt(st.AlignVert), NPOI.SS.UserModel.VerticalAlignment)
            cs.WrapText = st.WordWrap
            cs.IsLocked = st.Locked
            cs.Rotation = CShort(st.Rotation)
            If Not String.IsNullOrEmpty(st.Format) Then cs.DataFormat = wb.CreateDataFormat().GetFormat(st.Format)
            cs.BorderLeft = CType(CInt(st.BorderLeft), NPOI.SS.UserModel.BorderStyle)
            cs.BorderTop = CType(CInt(st.BorderTop), NPOI.SS.UserModel.BorderStyle)
            cs.BorderRight = CType(CInt(st.BorderRight), NPOI.SS.UserModel.BorderStyle)
            cs.BorderBottom = CType(CInt(st.BorderBottom), NPOI.SS.UserModel.BorderStyle)
            Dim f As NPOI.SS.UserModel.IFont = wb.CreateFont()
            f.FontName = st.Font.Name
            f.FontHeightInPoints = st.Font.SizeInPoints
            f.IsBold = st.Font.Bold
            f.IsItalic = st.Font.Italic
            f.IsStrikeout = st.Font.Strikeout
            If st.Font.Underline Then f.Underline = NPOI.SS.UserModel.FontUnderlineType.Single
            If TypeOf wb Is NPOI.XSSF.UserModel.XSSFWorkbook Then
                If Not st.ForeColor.IsEmpty Then DirectCast(f, NPOI.XSSF.UserModel.XSSFFont).SetColor(New NPOI.XSSF.UserModel.XSSFColor(New Byte() {st.ForeColor.R, st.ForeColor.G, st.ForeColor.B}))
                If Not st.BackColor.IsEmpty Then
                    DirectCast(cs, NPOI.XSSF.UserModel.XSSFCellStyle).SetFillForegroundColor(New NPOI.XSSF.UserModel.XSSFColor(New Byte() {st.BackColor.R, st.BackColor.G, st.BackColor.B}))
                    cs.FillPattern = NPOI.SS.UserModel.FillPattern.SolidForeground
                End If
            Else
                Dim palette As NPOI.HSSF.UserModel.HSSFPalette = DirectCast(wb, NPOI.HSSF.UserModel.HSSFWorkbook).GetCustomPalette()
                If Not st.ForeColor.IsEmpty Then f.Color = palette.FindSimilarColor(st.ForeColor.R, st.ForeColor.G, st.ForeColor.B).Indexed
                If Not st.BackColor.IsEmpty Then
                    cs.FillForegroundColor = palette.FindSimilarColor(st.BackColor.R, st.BackColor.G, st.BackColor.B).Indexed
                    cs.FillPattern = NPOI.SS.UserModel.FillPattern.SolidForeground
                End If
            End If
            cs.SetFont(f)
            styles.Add(st, cs)
            Return cs
        End Function

#End Region

    End Class

    ''' <summary>
    ''' 工作簿的工作表，按位置或名称取得。新工作簿含一个工作表。
    ''' </summary>
    Public Class XLSheetCollection

        Private ReadOnly _sheets As New List(Of XLSheet)

        Friend Sub New(ByVal book As C1XLBook)
            _sheets.Add(New XLSheet(book, "Sheet1"))
        End Sub

        Friend Sub Clear()
            _sheets.Clear()
        End Sub

        Friend Sub Add(ByVal sheet As XLSheet)
            _sheets.Add(sheet)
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

        ''' <summary>
        ''' 工作表的名称
        ''' </summary>
        Public Property Name As String
        Private ReadOnly _book As C1XLBook

        Friend Sub New(ByVal book As C1XLBook, ByVal name As String)
            Me.Name = name
            _book = book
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

        '列宽、行高以缇为单位；文件中的列宽以字符宽度的 1/256 为单位，一个字符约 105 缇
        Private Const TwipsPerChar As Double = 105

        ''' <summary>
        ''' 读入文件中一个工作表的单元格、行、列、冻结区域和打印设置。
        ''' </summary>
        Friend Sub LoadFrom(ByVal wb As NPOI.SS.UserModel.IWorkbook, ByVal sh As NPOI.SS.UserModel.ISheet, ByVal styles As Dictionary(Of Short, XLStyle))
            For r As Integer = 0 To sh.LastRowNum
                Dim xr As NPOI.SS.UserModel.IRow = sh.GetRow(r)
                If xr Is Nothing Then Continue For
                Dim row As XLRow = Rows(r)
                If xr.IsFormatted Then row.Style = _book.StyleFrom(wb, xr.RowStyle, styles)
                If xr.Height <> sh.DefaultRowHeight Then row.Height = xr.Height
                row.Visible = Not xr.ZeroHeight
                For c As Integer = 0 To xr.LastCellNum - 1
                    Dim xc As NPOI.SS.UserModel.ICell = xr.GetCell(c)
                    If xc Is Nothing Then Continue For
                    Dim cell As XLCell = Me(r, c)
                    cell._style = _book.StyleFrom(wb, xc.CellStyle, styles)
                    Dim type As NPOI.SS.UserModel.CellType = xc.CellType
                    If type = NPOI.SS.UserModel.CellType.Formula Then
                        If _book.KeepFormulas Then cell.Formula = xc.CellFormula
                        type = xc.CachedFormulaResultType
                    End If
                    Select Case type
                        Case NPOI.SS.UserModel.CellType.Numeric
                            If NPOI.SS.UserModel.DateUtil.IsCellDateFormatted(xc) Then cell.Value = xc.DateCellValue Else cell.Value = xc.NumericCellValue
                        Case NPOI.SS.UserModel.CellType.String
                            cell.Value = xc.StringCellValue
                        Case NPOI.SS.UserModel.CellType.Boolean
                            cell.Value = xc.BooleanCellValue
                    End Select
                Next
            Next
            Dim lastCol As Integer = Columns.Count - 1
            For c As Integer = 0 To lastCol
                Columns(c).Width = CInt(sh.GetColumnWidth(c) * TwipsPerChar / 256)
                Columns(c).Visible = Not sh.IsColumnHidden(c)
                Dim cs As NPOI.SS.UserModel.ICellStyle = sh.GetColumnStyle(c)
                If cs IsNot Nothing Then Columns(c)._style = _book.StyleFrom(wb, cs, styles)
            Next
            For Each b As Integer In sh.RowBreaks
                Rows(b).PageBreak = True
            Next
            For Each b As Integer In sh.ColumnBreaks
                Columns(b).PageBreak = True
            Next
            Dim pane As NPOI.SS.Util.PaneInformation = sh.PaneInformation
            If pane IsNot Nothing AndAlso pane.IsFreezePane() Then
                Columns.Frozen = pane.VerticalSplitPosition
                Rows.Frozen = pane.HorizontalSplitPosition
            End If
            Dim ps As NPOI.SS.UserModel.IPrintSetup = sh.PrintSetup
            With PrintSettings
                .Landscape = ps.Landscape
                .PaperKind = ps.PaperSize
                .BlackAndWhite = ps.NoColor
                .PrintPagesInRows = ps.LeftToRight
                .StartPage = If(ps.UsePage, ps.PageStart, 1)
                .ScalingFactor = ps.Scale
                .AutoScale = sh.FitToPage
                .FitPagesAcross = ps.FitWidth
                .FitPagesDown = ps.FitHeight
                .MarginHeader = ps.HeaderMargin
                .MarginFooter = ps.FooterMargin
                .MarginLeft = sh.GetMargin(NPOI.SS.UserModel.MarginType.LeftMargin)
                .MarginRight = sh.GetMargin(NPOI.SS.UserModel.MarginType.RightMargin)
                .MarginTop = sh.GetMargin(NPOI.SS.UserModel.MarginType.TopMargin)
                .MarginBottom = sh.GetMargin(NPOI.SS.UserModel.MarginType.BottomMargin)
                .PrintGridlines = sh.IsPrintGridlines
                .PrintHeaders = sh.IsPrintRowAndColumnHeadings
                .CenterHorizontal = sh.HorizontallyCenter
                .CenterVertical = sh.VerticallyCenter
                .Header = sh.Header.Center
                .Footer = sh.Footer.Center
            End With
        End Sub

        ''' <summary>
        ''' 把本工作表写入文件的一个工作表。
        ''' </summary>
        Friend Sub SaveTo(ByVal wb As NPOI.SS.UserModel.IWorkbook, ByVal sh As NPOI.SS.UserModel.ISheet, ByVal styles As Dictionary(Of XLStyle, NPOI.SS.UserModel.ICellStyle))
            For r As Integer = 0 To Rows.Count - 1
                Dim row As XLRow = Rows(r)
                Dim xr As NPOI.SS.UserModel.IRow = sh.CreateRow(r)
                If row._style IsNot Nothing Then xr.RowStyle = C1XLBook.StyleTo(wb, row._style, styles)
                If row.Height > 0 Then xr.Height = CShort(row.Height)
                xr.ZeroHeight = Not row.Visible
                If row.PageBreak Then sh.SetRowBreak(r)
                For c As Integer = 0 To row._cells.Count - 1
                    Dim cell As XLCell = row._cells(c)
                    If cell.Value Is Nothing AndAlso cell._style Is Nothing AndAlso String.IsNullOrEmpty(cell.Formula) Then Continue For
                    Dim xc As NPOI.SS.UserModel.ICell = xr.CreateCell(c)
                    If cell._style IsNot Nothing Then xc.CellStyle = C1XLBook.StyleTo(wb, cell._style, styles)
                    If Not String.IsNullOrEmpty(cell.Formula) Then
                        xc.SetCellFormula(cell.Formula)
                    ElseIf TypeOf cell.Value Is String OrElse TypeOf cell.Value Is Char Then
                        xc.SetCellValue(cell.Text)
                    ElseIf TypeOf cell.Value Is Boolean Then
                        xc.SetCellValue(CBool(cell.Value))
                    ElseIf TypeOf cell.Value Is Date Then
                        xc.SetCellValue(CDate(cell.Value))
                        If cell._style Is Nothing OrElse String.IsNullOrEmpty(cell._style.Format) Then
                            cell.Style.Format = If(CDate(cell.Value).TimeOfDay = TimeSpan.Zero, "yyyy-mm-dd", "yyyy-mm-dd hh:mm:ss")
                            xc.CellStyle = C1XLBook.StyleTo(wb, cell._style, styles)
                        End If
                    ElseIf cell.Value IsNot Nothing AndAlso Not IsDBNull(cell.Value) Then
                        If IsNumeric(cell.Value) AndAlso Not TypeOf cell.Value Is String Then xc.SetCellValue(CDbl(cell.Value)) Else xc.SetCellValue(cell.Text)
                    End If
                Next
            Next
            For c As Integer = 0 To Columns.Count - 1
                Dim col As XLColumn = Columns(c)
                If col.Width > 0 Then sh.SetColumnWidth(c, Math.Min(255 * 256, CInt(col.Width * 256 / TwipsPerChar)))
                If Not col.Visible Then sh.SetColumnHidden(c, True)
                If col.PageBreak Then sh.SetColumnBreak(c)
                If col._style IsNot Nothing Then sh.SetDefaultColumnStyle(c, C1XLBook.StyleTo(wb, col._style, styles))
            Next
            If Rows.Frozen > 0 OrElse Columns.Frozen > 0 Then sh.CreateFreezePane(Columns.Frozen, Rows.Frozen)
            Dim ps As NPOI.SS.UserModel.IPrintSetup = sh.PrintSetup
            With PrintSettings
                ps.Landscape = .Landscape
                If .PaperKind > 0 Then ps.PaperSize = CShort(.PaperKind)
                ps.NoColor = .BlackAndWhite
                ps.LeftToRight = .PrintPagesInRows
                If .StartPage > 1 Then
                    ps.UsePage = True
                    ps.PageStart = CShort(.StartPage)
                End If
                If .ScalingFactor > 0 Then ps.Scale = CShort(.ScalingFactor)
                sh.FitToPage = .AutoScale
                ps.FitWidth = CShort(.FitPagesAcross)
                ps.FitHeight = CShort(.FitPagesDown)
                If .MarginHeader > 0 Then ps.HeaderMargin = .MarginHeader
                If .MarginFooter > 0 Then ps.FooterMargin = .MarginFooter
                If .MarginLeft > 0 Then sh.SetMargin(NPOI.SS.UserModel.MarginType.LeftMargin, .MarginLeft)
                If .MarginRight > 0 Then sh.SetMargin(NPOI.SS.UserModel.MarginType.RightMargin, .MarginRight)
                If .MarginTop > 0 Then sh.SetMargin(NPOI.SS.UserModel.MarginType.TopMargin, .MarginTop)
                If .MarginBottom > 0 Then sh.SetMargin(NPOI.SS.UserModel.MarginType.BottomMargin, .MarginBottom)
                sh.IsPrintGridlines = .PrintGridlines
                sh.IsPrintRowAndColumnHeadings = .PrintHeaders
                sh.HorizontallyCenter = .CenterHorizontal
                sh.VerticallyCenter = .CenterVertical
                If Not String.IsNullOrEmpty(.Header) Then sh.Header.Center = .Header
                If Not String.IsNullOrEmpty(.Footer) Then sh.Footer.Center = .Footer
            End With
        End Sub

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

        ''' <summary>
        ''' Kept in memory only: LoadFrom does not read hyperlinks and SaveTo does not write them,
        ''' whereas C1Excel stores a cell's hyperlink in the saved file.
        ''' </summary>
        Public Property Hyperlink As String

        Public Property Formula As String

    End Class

    Public Class XLRow
        Inherits XLStyledObject

        Friend ReadOnly _cells As New List(Of XLCell)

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

        ''' <summary>
        ''' The constructor is Friend here, so the program cannot call New XLStyle(book) as it can
        ''' with C1Excel's public constructor. A style comes only from the Style property of a cell,
        ''' row or column, or from StyleFrom while a file is loading.
        ''' </summary>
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
        ''' <summary>
        ''' Border colours are kept in memory only. StyleFrom and StyleTo carry the four border line
        ''' styles but not these colours, whereas C1Excel saves border colours with the style.
        ''' </summary>
        Public Property BorderColorBottom As Color
        Public Property BorderColorLeft As Color
        Public Property BorderColorTop As Color
        Public Property BorderColorRight As Color

        ''' <summary>
        ''' The diagonal settings are kept in memory only as well: StyleFrom does not read them and
        ''' StyleTo does not write them, unlike C1Excel, which saves diagonal lines with the style.
        ''' </summary>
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
