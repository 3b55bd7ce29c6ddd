Option Compare Text
Imports System.Drawing.Drawing2D

''' <summary>
''' 直线: 在控件中间画一条水平或垂直的线
''' </summary>
Public Class LineControl
    Inherits Control

    ''' <summary>
    ''' Each property setter below stores its value in one of these fields and calls Invalidate, so
    ''' the next paint uses the new value.
    ''' </summary>
    Private _LineColor As Color = Color.Black
    Private _LineDirection As LineDirectionEnum
    Private _Thickness As Integer = 1
    Private _DashStyle As DashStyleEnum

    Public Sub New()
        ' ResizeRedraw repaints the whole control on every resize, which the centred line needs
        ' because its position depends on Width and Height. The buffering styles avoid flicker.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    ''' <summary>
    ''' 线的颜色
    ''' </summary>
    Public Property LineColor() As Color
        Get
            Return _LineColor
        End Get
        Set(ByVal value As Color)
            _LineColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 水平线或垂直线
    ''' </summary>
    Public Property LineDirection() As LineDirectionEnum
        Get
            Return _LineDirection
        End Get
        Set(ByVal value As LineDirectionEnum)
            _LineDirection = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 线宽(像素)
    ''' </summary>
    Public Property Thickness() As Integer
        Get
            Return _Thickness
        End Get
        Set(ByVal value As Integer)
            _Thickness = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 线形
    ''' </summary>
    Public Property DashStyle() As DashStyleEnum
        Get
            Return _DashStyle
        End Get
        Set(ByVal value As DashStyleEnum)
            _DashStyle = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Using p As New Pen(_LineColor, _Thickness)
            ' The cast goes by numeric value, so DashStyleEnum members must keep the same numbers
            ' as System.Drawing.Drawing2D.DashStyle.
            p.DashStyle = CType(_DashStyle, System.Drawing.Drawing2D.DashStyle)
            If _LineDirection = LineDirectionEnum.Horizontal Then
                ' Integer division centres the line, so a control 25 pixels high draws at y = 12
                ' across the full width.
                e.Graphics.DrawLine(p, 0, Me.Height \ 2, Me.Width, Me.Height \ 2)
            Else
                ' The vertical case mirrors the horizontal one, drawn at x = Width \ 2 from top to
                ' bottom.
                e.Graphics.DrawLine(p, Me.Width \ 2, 0, Me.Width \ 2, Me.Height)
            End If
        End Using
    End Sub
End Class
