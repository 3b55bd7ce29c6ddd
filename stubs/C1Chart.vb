' Stand-in for the ComponentOne C1Chart library (namespace C1.Win.C1Chart).
' It holds only the members the program calls: a control that paints its header and footer
' lines around a plain plot area, the Y axis annotation font and colour, and two chart groups
' (Y and Y2 axis) whose data series are drawn as lines in the plot area.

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
    ''' The values of one coordinate of a series.
    ''' </summary>
    Public Class ChartDataArray
        Private ReadOnly _owner As Control
        Private _values As Object() = New Object() {}

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        ''' <summary>
        ''' Replaces the values with the elements of an array.
        ''' </summary>
        Public Sub CopyDataIn(ByVal values As Array)
            _values = New Object(values.Length - 1) {}
            values.CopyTo(_values, 0)
            _owner.Invalidate()
        End Sub

        Public ReadOnly Property Length() As Integer
            Get
                Return _values.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return _values(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One data series: its X and Y values and its label.
    ''' </summary>
    Public Class ChartDataSeries
        Private ReadOnly _x As ChartDataArray
        Private ReadOnly _y As ChartDataArray

        Friend Sub New(ByVal owner As Control)
            _x = New ChartDataArray(owner)
            _y = New ChartDataArray(owner)
        End Sub

        Public Property Label() As String = ""

        Public ReadOnly Property X() As ChartDataArray
            Get
                Return _x
            End Get
        End Property

        Public ReadOnly Property Y() As ChartDataArray
            Get
                Return _y
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The series of a chart group.
    ''' </summary>
    Public Class ChartDataSeriesCollection
        Implements IEnumerable

        Private ReadOnly _owner As Control
        Private ReadOnly _items As New List(Of ChartDataSeries)

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As ChartDataSeries
            Get
                Return _items(index)
            End Get
        End Property

        Public Function AddNewSeries() As ChartDataSeries
            Dim series As New ChartDataSeries(_owner)
            _items.Add(series)
            _owner.Invalidate()
            Return series
        End Function

        Public Sub Clear()
            _items.Clear()
            _owner.Invalidate()
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' The data of a chart group.
    ''' </summary>
    Public Class ChartData
        Private ReadOnly _seriesList As ChartDataSeriesCollection

        Friend Sub New(ByVal owner As Control)
            _seriesList = New ChartDataSeriesCollection(owner)
        End Sub

        Public ReadOnly Property SeriesList() As ChartDataSeriesCollection
            Get
                Return _seriesList
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A group of series plotted against one Y axis.
    ''' </summary>
    Public Class ChartGroup
        Private ReadOnly _chartData As ChartData

        Friend Sub New(ByVal owner As Control)
            _chartData = New ChartData(owner)
        End Sub

        Public ReadOnly Property ChartData() As ChartData
            Get
                Return _chartData
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The two chart groups: Group0 on the Y axis, Group1 on the Y2 axis.
    ''' </summary>
    Public Class ChartGroups
        Private ReadOnly _group0 As ChartGroup
        Private ReadOnly _group1 As ChartGroup

        Friend Sub New(ByVal owner As Control)
            _group0 = New ChartGroup(owner)
            _group1 = New ChartGroup(owner)
        End Sub

        Public ReadOnly Property Group0() As ChartGroup
            Get
                Return _group0
            End Get
        End Property

        Public ReadOnly Property Group1() As ChartGroup
            Get
                Return _group1
            End Get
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
        Private ReadOnly _chartGroups As ChartGroups

        Public Sub New()
            _header = New ChartTitle(Me)
            _footer = New ChartTitle(Me)
            _chartArea = New ChartArea(Me)
            _chartGroups = New ChartGroups(Me)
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

        Public ReadOnly Property ChartGroups() As ChartGroups
            Get
                Return _chartGroups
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
            Dim colours As Color() = {Color.SteelBlue, Color.IndianRed, Color.SeaGreen, Color.DarkOrange, Color.MediumPurple}
            Dim n As Integer = 0
            For Each group As ChartGroup In {_chartGroups.Group0, _chartGroups.Group1}
                For Each series As ChartDataSeries In group.ChartData.SeriesList
                    Using pen As New Pen(colours(n Mod colours.Length), 2)
                        DrawSeries(e.Graphics, pen, series, plot)
                    End Using
                    n += 1
                Next
            Next
        End Sub

        ''' <summary>
        ''' Draws a series as a line over the plot area, scaled to its own range; an X value that
        ''' is not a number is placed by its position.
        ''' </summary>
        Private Shared Sub DrawSeries(ByVal g As Graphics, ByVal pen As Pen, ByVal series As ChartDataSeries, ByVal plot As Rectangle)
            Dim count As Integer = Math.Min(series.X.Length, series.Y.Length)
            If count = 0 Then Return
            Dim xs(count - 1) As Double, ys(count - 1) As Double
            Dim xMin As Double = Double.MaxValue, xMax As Double = Double.MinValue, yMin As Double = 0, yMax As Double = Double.MinValue
            For i As Integer = 0 To count - 1
                xs(i) = If(IsNumeric(series.X(i)), CDbl(series.X(i)), i)
                ys(i) = If(IsNumeric(series.Y(i)), CDbl(series.Y(i)), 0)
                xMin = Math.Min(xMin, xs(i)) : xMax = Math.Max(xMax, xs(i))
                yMin = Math.Min(yMin, ys(i)) : yMax = Math.Max(yMax, ys(i))
            Next
            Dim xSpan As Double = Math.Max(xMax - xMin, 1), ySpan As Double = Math.Max(yMax - yMin, 1)
            Dim points(count - 1) As PointF
            For i As Integer = 0 To count - 1
                points(i) = New PointF(CSng(plot.Left + (xs(i) - xMin) / xSpan * plot.Width), CSng(plot.Bottom - (ys(i) - yMin) / ySpan * plot.Height))
            Next
            If count = 1 Then g.DrawEllipse(pen, points(0).X - 2, points(0).Y - 2, 4, 4) Else g.DrawLines(pen, points)
        End Sub
    End Class

End Namespace
