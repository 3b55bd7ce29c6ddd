Option Compare Text
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' PictureBox subclass keeping a Point in _BaseContorlPoint.
''' </summary>
Friend Class DragerBox
    Inherits PictureBox


    ''' <summary>
    ''' Holds the mouse position at the press, in the box's client coordinates. Every later offset
    ''' is measured from it.
    ''' </summary>
    Private _BaseContorlPoint As Point
    ''' <summary>
    ''' Set only by a left-button press, and cleared on release.
    ''' </summary>
    Private _Dragging As Boolean

    Public Sub New()
        Me.BackColor = Color.Blue
        Me.Cursor = Cursors.SizeAll
    End Sub

    ''' <summary>
    ''' 拖动把手移动选择的控件
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        _BaseContorlPoint = e.Location
        ' A right or middle press leaves _Dragging False, so the move and release handlers do
        ' nothing.
        _Dragging = e.Button = MouseButtons.Left
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Offset from the press point, e.g. pressed at (4,4) and now at (10,7) gives (6,3). The
        ' box must sit on a frmChild, or the cast fails.
        If _Dragging Then CType(Me.FindForm(), frmChild).MoveSelection(New Point(e.X - _BaseContorlPoint.X, e.Y - _BaseContorlPoint.Y), False)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Not _Dragging Then Return
        _Dragging = False
        ' Sends the final offset once with True, whereas every move sent False.
        CType(Me.FindForm(), frmChild).MoveSelection(New Point(e.X - _BaseContorlPoint.X, e.Y - _BaseContorlPoint.Y), True)
    End Sub
End Class
