' Wraps one C1 XLStyle and exposes its alignment, borders, diagonal, font, colours, number format,
' lock, rotation and wrapping as read-write properties. Cell, Row and Col return a new Style
' around their XLStyle and take one back through its XLStyle field, so a style read from one can
' be assigned to another. Each property reads or writes the held XLStyle directly and checks
' nothing itself.
Option Compare Text

Namespace XLS
Public Class Style

#Region "变量"

    ''' <summary>
    ''' ReadOnly, so a Style always refers to the XLStyle it was made with; its properties change
    ''' that object but never replace it.
    ''' </summary>
    Friend ReadOnly XLStyle As C1.C1Excel.XLStyle

#End Region

#Region "声明"

    Friend Sub New(ByVal XLStyle As C1.C1Excel.XLStyle)
        ' Nothing is accepted here, and every property would then throw NullReferenceException.
        Me.XLStyle = XLStyle
    End Sub

#End Region

#Region "属性"

    ''' <summary>
    ''' 获取或设置文本在单元格的水平对齐方式。
    ''' </summary>
    Public Property AlignHorz() As AlignHorzEnum
        Get
            ' Horizontal and vertical alignment are independent settings, each taking the
            ' library's enum value unchanged.
            Return XLStyle.AlignHorz
        End Get
        Set(ByVal value As AlignHorzEnum)
            XLStyle.AlignHorz = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置文本在单元格的垂直对齐方式。
    ''' </summary>
    Public Property AlignVert() As AlignVertEnum
        Get
            Return XLStyle.AlignVert
        End Get
        Set(ByVal value As AlignVertEnum)
            XLStyle.AlignVert = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格的背景颜色。
    ''' </summary>
    Public Property BackColor() As System.Drawing.Color
        Get
            ' Color is an immutable structure, so the returned value cannot be edited in place;
            ' assign a new Color to change it.
            Return XLStyle.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.BackColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格底边框的线条样式。
    ''' </summary>
    Public Property BorderBottom() As LineStyleEnum
        Get
            ' Each of the four sides has a line-style property and a colour property, set
            ' independently of each other and of the other sides.
            Return XLStyle.BorderBottom
        End Get
        Set(ByVal value As LineStyleEnum)
            XLStyle.BorderBottom = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格的底边框的颜色。
    ''' </summary>
    Public Property BorderColorBottom() As System.Drawing.Color
        Get
            Return XLStyle.BorderColorBottom
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.BorderColorBottom = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格左边框的线条样式。
    ''' </summary>
    Public Property BorderLeft() As LineStyleEnum
        Get
            Return XLStyle.BorderLeft
        End Get
        Set(ByVal value As LineStyleEnum)
            XLStyle.BorderLeft = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格左边框的颜色。
    ''' </summary>
    Public Property BorderColorLeft() As System.Drawing.Color
        Get
            Return XLStyle.BorderColorLeft
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.BorderColorLeft = value
        End Set
    End Property

    ''' <summary>
    ''' 获得或设置单元格顶边框的线条样式。
    ''' </summary>
    Public Property BorderTop() As LineStyleEnum
        Get
            Return XLStyle.BorderTop
        End Get
        Set(ByVal value As LineStyleEnum)
            XLStyle.BorderTop = value
        End Set
    End Property

    ''' <summary>
    ''' 获得或设置单元格顶边框的颜色。
    ''' </summary>
    Public Property BorderColorTop() As System.Drawing.Color
        Get
            Return XLStyle.BorderColorTop
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.BorderColorTop = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格右边框的线条样式。
    ''' </summary>
    Public Property BorderRight() As LineStyleEnum
        Get
            Return XLStyle.BorderRight
        End Get
        Set(ByVal value As LineStyleEnum)
            XLStyle.BorderRight = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格右边框的颜色。
    ''' </summary>
    Public Property BorderColorRight() As System.Drawing.Color
        Get
            Return XLStyle.BorderColorRight
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.BorderColorRight = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格对角线的方向。
    ''' </summary>
    Public Property Diagonal() As DiagonalEnum
        Get
            ' Direction, line style and colour together describe the diagonal line, and each is
            ' set on its own.
            Return XLStyle.Diagonal
        End Get
        Set(ByVal value As DiagonalEnum)
            XLStyle.Diagonal = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格对角线的颜色。
    ''' </summary>
    Public Property DiagonalColor() As System.Drawing.Color
        Get
            Return XLStyle.DiagonalColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.DiagonalColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格对角线的样式。
    ''' </summary>
    Public Property DiagonalStyle() As LineStyleEnum
        Get
            Return XLStyle.DiagonalStyle
        End Get
        Set(ByVal value As LineStyleEnum)
            XLStyle.DiagonalStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格的字体。
    ''' </summary>
    Public Property Font() As System.Drawing.Font
        Get
            ' System.Drawing.Font is immutable, so changing the font here means assigning a new
            ' Font; FontName, FontSize and the Font flags below set single attributes instead.
            Return XLStyle.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            XLStyle.Font = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置字体名称。
    ''' </summary>
    Public Property FontName() As String
        Get
            ' Takes a typeface name as text; this class does not check that the font exists.
            Return XLStyle.FontName
        End Get
        Set(ByVal value As String)
            XLStyle.FontName = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置字体大小。
    ''' </summary>
    Public Property FontSize() As Single
        Get
            ' A Single, so fractional sizes such as 10.5 pass through unchanged.
            Return XLStyle.FontSize
        End Get
        Set(ByVal value As Single)
            XLStyle.FontSize = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否使用加粗字体。
    ''' </summary>
    Public Property FontBold() As Boolean
        Get
            Return XLStyle.FontBold
        End Get
        Set(ByVal value As Boolean)
            XLStyle.FontBold = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否使用斜体字体。
    ''' </summary>
    Public Property FontItalic() As Boolean
        Get
            Return XLStyle.FontItalic
        End Get
        Set(ByVal value As Boolean)
            XLStyle.FontItalic = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置字体是否添加删除线。
    ''' </summary>
    Public Property FontStrikeout() As Boolean
        Get
            Return XLStyle.FontStrikeout
        End Get
        Set(ByVal value As Boolean)
            XLStyle.FontStrikeout = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置字体是否有下划线。
    ''' </summary>
    Public Property FontUnderline() As Boolean
        Get
            Return XLStyle.FontUnderline
        End Get
        Set(ByVal value As Boolean)
            XLStyle.FontUnderline = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置文本的颜色。
    ''' </summary>
    Public Property ForeColor() As System.Drawing.Color
        Get
            ' ForeColor colours the text, while BackColor fills the cell.
            Return XLStyle.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            XLStyle.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格显示的数据格式。
    ''' </summary>
    Public Property Format() As String
        Get
            ' An Excel number-format string: "0.00" shows 3.14159 as 3.14, and "#,##0" shows
            ' 1234.5 as 1,235.
            Return XLStyle.Format
        End Get
        Set(ByVal value As String)
            XLStyle.Format = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置单元格是否锁定。
    ''' </summary>
    Public Property Locked() As Boolean
        Get
            ' In Excel the locked flag takes effect only once the sheet is protected; on an
            ' unprotected sheet locked cells stay editable.
            Return XLStyle.Locked
        End Get
        Set(ByVal value As Boolean)
            XLStyle.Locked = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置文本旋转的角度。
    ''' </summary>
    Public Property Rotation() As Integer
        Get
            ' An angle passed unchanged; this class does not limit its range.
            Return XLStyle.Rotation
        End Get
        Set(ByVal value As Integer)
            XLStyle.Rotation = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置是否自动换行。
    ''' </summary>
    Public Property WordWrap() As Boolean
        Get
            ' When on, long text breaks onto further lines within the cell's width instead of
            ' running into the next cells.
            Return XLStyle.WordWrap
        End Get
        Set(ByVal value As Boolean)
            XLStyle.WordWrap = value
        End Set
    End Property

#End Region

End Class
End Namespace
