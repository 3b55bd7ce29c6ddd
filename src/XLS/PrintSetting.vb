' Exposes a sheet's C1 XLPrintSettings as read-write properties for margins, centring, header and
' footer text, orientation, paper, page order, gridlines and scaling. Each property reads or
' writes the held settings object directly and checks nothing itself, so out-of-range values reach
' the C1 library unchanged and any error comes from there.
Option Compare Text

Namespace XLS
Public Class PrintSetting

#Region "变量"

    Private _settings As C1.C1Excel.XLPrintSettings

#End Region

#Region "声明"

    Friend Sub New(ByVal Settings As C1.C1Excel.XLPrintSettings)
        ' Only the reference is stored, so each change lands on the settings object passed in;
        ' with Nothing here, every property throws NullReferenceException.
        Me._settings = Settings

    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取或设置一个值，该值指示黑白色打印是否打开。
    ''' </summary>
    ''' <value>为 <c>True</c> 时启用黑白打印。</value>
    Public Property BlackAndWhite() As Boolean
        Get
            ' Affects printed output only; the cells keep their colours in the workbook.
            Return _settings.BlackAndWhite
        End Get
        Set(ByVal value As Boolean)
            _settings.BlackAndWhite = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示工作表是否水平居中打印
    ''' </summary>
    Public Property CenterHorizontal() As Boolean
        Get
            ' The two centring flags are independent; setting both centres the printed area on the
            ' page both ways.
            Return _settings.CenterHorizontal
        End Get
        Set(ByVal value As Boolean)
            _settings.CenterHorizontal = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示工作表是否垂直居中打印
    ''' </summary>
    Public Property CenterVertical() As Boolean
        Get
            Return _settings.CenterVertical
        End Get
        Set(ByVal value As Boolean)
            _settings.CenterVertical = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示工作表是否打印网格
    ''' </summary>
    Public Property PrintGridlines() As Boolean
        Get
            Return _settings.PrintGridlines
        End Get
        Set(ByVal value As Boolean)
            _settings.PrintGridlines = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示打印工作表时是否打印行和列的标题
    ''' </summary>
    Public Property PrintHeaders() As Boolean
        Get
            ' Row numbers and column letters, not the page header text set through Header.
            Return _settings.PrintHeaders
        End Get
        Set(ByVal value As Boolean)
            _settings.PrintHeaders = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示打印的开始页码
    ''' </summary>
    Public Property StartPage() As Integer
        Get
            ' The number given to the first printed page.
            Return _settings.StartPage
        End Get
        Set(ByVal value As Integer)
            _settings.StartPage = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示在打印多个页面时，以先纵后横的
    ''' 顺序打印或以先横后纵的顺序打印文件
    ''' </summary>
    Public Property PrintPagesInRows() As Boolean
        Get
            Return _settings.PrintPagesInRows
        End Get
        Set(ByVal value As Boolean)
            _settings.PrintPagesInRows = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页眉的文本
    ''' </summary>
    Public Property Header() As String
        Get
            ' Kept as plain text; Excel header codes such as &P for the page number stay in the
            ' string and are expanded when the sheet is printed.
            Return _settings.Header
        End Get
        Set(ByVal value As String)
            _settings.Header = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页脚的文本
    ''' </summary>
    Public Property Footer() As String
        Get
            ' Takes the same Excel codes as Header.
            Return _settings.Footer
        End Get
        Set(ByVal value As String)
            _settings.Footer = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页脚边距
    ''' </summary>
    Public Property MarginFooter() As Double
        Get
            ' Distance from the bottom page edge to the footer, set apart from MarginBottom, which
            ' bounds the cells.
            Return _settings.MarginFooter
        End Get
        Set(ByVal value As Double)
            _settings.MarginFooter = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页眉边距
    ''' </summary>
    Public Property MarginHeader() As Double
        Get
            ' Distance from the top page edge to the header, set apart from MarginTop, which
            ' bounds the cells.
            Return _settings.MarginHeader
        End Get
        Set(ByVal value As Double)
            _settings.MarginHeader = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值表示是否使用横向打印
    ''' </summary>
    Public Property Landscape() As Boolean
        Get
            ' False prints in portrait.
            Return _settings.Landscape
        End Get
        Set(ByVal value As Boolean)
            _settings.Landscape = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示打印时使用的纸张
    ''' </summary>
    Public Property PaperKind() As Integer
        Get
            ' Passed through as an Integer; no check is made here that it names a paper size.
            Return _settings.PaperKind
        End Get
        Set(ByVal value As Integer)
            _settings.PaperKind = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页面底部边距
    ''' </summary>
    Public Property MarginBottom() As Double
        Get
            ' The four page margins are Doubles passed unchanged; nothing here checks that they
            ' fit the page.
            Return _settings.MarginBottom
        End Get
        Set(ByVal value As Double)
            _settings.MarginBottom = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页面左边距
    ''' </summary>
    Public Property MarginLeft() As Double
        Get
            Return _settings.MarginLeft
        End Get
        Set(ByVal value As Double)
            _settings.MarginLeft = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页面右边距
    ''' </summary>
    Public Property MarginRight() As Double
        Get
            Return _settings.MarginRight
        End Get
        Set(ByVal value As Double)
            _settings.MarginRight = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置页面上边距
    ''' </summary>
    Public Property MarginTop() As Double
        Get
            Return _settings.MarginTop
        End Get
        Set(ByVal value As Double)
            _settings.MarginTop = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否自适应缩放报表文件
    ''' </summary>
    Public Property AutoScale() As Boolean
        Get
            ' In Excel page setup, fitting to FitPagesAcross by FitPagesDown pages and scaling by
            ' ScalingFactor are alternative modes, and this flag picks the fitting mode.
            Return _settings.AutoScale
        End Get
        Set(ByVal value As Boolean)
            _settings.AutoScale = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示打印工作表时的缩放比例
    ''' </summary>
    Public Property ScalingFactor() As Integer
        Get
            ' A percentage: 100 prints at normal size, 50 at half size.
            Return _settings.ScalingFactor
        End Get
        Set(ByVal value As Integer)
            _settings.ScalingFactor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值表示工作表中数据的水平打印页面数
    ''' </summary>
    Public Property FitPagesAcross() As Integer
        Get
            ' Example: FitPagesAcross 1 with FitPagesDown 2 shrinks the data to one page wide and
            ' at most two pages tall.
            Return _settings.FitPagesAcross
        End Get
        Set(ByVal value As Integer)
            _settings.FitPagesAcross = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值表示工作表中数据的垂直打印页面数
    ''' </summary>
    Public Property FitPagesDown() As Integer
        Get
            Return _settings.FitPagesDown
        End Get
        Set(ByVal value As Integer)
            _settings.FitPagesDown = value
        End Set
    End Property

#End Region


End Class
End Namespace
