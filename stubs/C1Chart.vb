' Stand-in for the ComponentOne C1Chart library (namespace C1.Win.C1Chart).
' It holds only the members the program calls: a control that paints its header and footer
' lines around a plain plot area, and the Y axis annotation font and colour.

Namespace C1.Win.C1Chart

    ''' <summary>
    ''' One line of a header or footer.
    ''' </summary>
    Public Class ChartLabelItem
        Private _content As String

        Public Sub New(ByVal content As String)
            _content = content
        End Sub

        Public ReadOnly Property Content() As String
            Get
                Return _content
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The lines of a header or footer. Every change repaints the chart.
    ''' </summary>
    Public Class ChartLabelItemCollection
        Implements IEnumerable

        Private ReadOnly _owner As Control
        Private ReadOnly _items As New List(Of ChartLabelItem)

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Sub Add(ByVal item As ChartLabelItem)
            _items.Add(item)
            _owner.Invalidate()
        End Sub

        Public Sub Remove(ByVal index As Integer)
            _items.RemoveAt(index)
            _owner.Invalidate()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The header or footer of a chart.
    ''' </summary>
    Public Class ChartTitle
        Private ReadOnly _labelItems As ChartLabelItemCollection

        Friend Sub New(ByVal owner As Control)
            _labelItems = New ChartLabelItemCollection(owner)
        End Sub

        Public ReadOnly Property LabelItems() As ChartLabelItemCollection
            Get
                Return _labelItems
            End Get
        End Property
    End Class

    ''' <summary>
    ''' An axis. Until set, its annotations use the chart's font and fore colour.
    ''' </summary>
    Public Class ChartAxis
        Private ReadOnly _owner As Control
        Private _annoFont As Font
        Private _annoColor As Color

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        Public Property AnnoFont() As Font
            Get
                Return If(_annoFont, _owner.Font)
            End Get
            Set(ByVal value As Font)
                _annoFont = value
                _owner.Invalidate()
            End Set
        End Property

        Public Property AnnoColor() As Color
            Get
                Return If(_annoColor.IsEmpty, _owner.ForeColor, _annoColor)
            End Get
            Set(ByVal value As Color)
                _annoColor = value
                _owner.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The plot area of a chart.
    ''' </summary>
    Public Class ChartArea
        Private ReadOnly _axisY As ChartAxis

        Friend Sub New(ByVal owner As Control)
            _axisY = New ChartAxis(owner)
        End Sub

        Public ReadOnly Property AxisY() As ChartAxis
            Get
                Return _axisY
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A chart drawn plainly: header lines at the top, footer lines at the bottom, and between
    ''' them a framed plot area whose Y axis is drawn in the annotation colour.
    ''' </summary>
    Public Class C1Chart
        Inherits Control

        Private ReadOnly _header As ChartTitle
        Private ReadOnly _footer As ChartTitle
        Private ReadOnly _chartArea As ChartArea

        Public Sub New()
            _header = New ChartTitle(Me)
            _footer = New ChartTitle(Me)
            _chartArea = New ChartArea(Me)
            Me.ResizeRedraw = True
        End Sub

        Public ReadOnly Property Header() As ChartTitle
            Get
                Return _header
            End Get
        End Property

        Public ReadOnly Property Footer() As ChartTitle
            Get
                Return _footer
            End Get
        End Property

        Public ReadOnly Property ChartArea() As ChartArea
            Get
                Return _chartArea
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim lineHeight As Integer = Me.Font.Height
            Dim top As Integer = 0
            Dim bottom As Integer = Me.ClientSize.Height
            Using brush As New SolidBrush(Me.ForeColor), centred As New StringFormat()
                centred.Alignment = StringAlignment.Center
                For Each item As ChartLabelItem In _header.LabelItems
                    e.Graphics.DrawString(item.Content, Me.Font, brush, New RectangleF(0, top, Me.ClientSize.Width, lineHeight), centred)
                    top += lineHeight
                Next
                bottom -= _footer.LabelItems.Count * lineHeight
                Dim y As Integer = bottom
                For Each item As ChartLabelItem In _footer.LabelItems
                    e.Graphics.DrawString(item.Content, Me.Font, brush, New RectangleF(0, y, Me.ClientSize.Width, lineHeight), centred)
                    y += lineHeight
                Next
            End Using
            Dim plot As New Rectangle(lineHeight, top + lineHeight \ 2, Me.ClientSize.Width - 2 * lineHeight, bottom - top - lineHeight)
            If plot.Width <= 0 OrElse plot.Height <= 0 Then Return
            e.Graphics.DrawRectangle(SystemPens.ControlDark, plot)
            Using axisPen As New Pen(_chartArea.AxisY.AnnoColor)
                e.Graphics.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using
        End Sub
    End Class

End Namespace
