' A C1CommandDock subclass that stores a dock size and a dock order set by friend code.
' RefreshDock delegates to UpdateDock, which turns the stored size into the area's width or height
' depending on which edge it is docked to.
Option Compare Text

Partial Friend Class C1DockArea
    Inherits C1.Win.C1Command.C1CommandDock

    ''' <summary>
    ''' 停靠顺序
    ''' </summary>
    Dim _DockOrder As String
    ''' <summary>
    ''' 宿主被停靠到当前DockingArea时的尺寸
    ''' </summary>
    Dim _DockSize As Integer

    Dim _AutoHide As Boolean


    Private WithEvents US As VisualStyleClass

    Private WithEvents Timer As System.Windows.Forms.Timer

    Friend WriteOnly Property DockSize() As Integer
        Set(ByVal value As Integer)
            _DockSize = value
        End Set
    End Property

    Friend WriteOnly Property DockOrder() As String
        Set(ByVal value As String)
            _DockOrder = value
        End Set
    End Property

    Private Sub RefreshDock()
        UpdateDock()
    End Sub

    ''' <summary>
    ''' 按停靠尺寸设置停靠区域的宽（左右停靠）或高（上下停靠）
    ''' </summary>
    Private Sub UpdateDock()
        ' A size of 0 or less means no stored size, so the current bounds are kept.
        If _DockSize <= 0 Then Exit Sub
        ' Left and right docking size the width and top and bottom size the height: docked Left
        ' with size 200 gives Width 200. Fill, None and other styles are not resized.
        Select Case Dock
            Case DockStyle.Left, DockStyle.Right
                Width = _DockSize
            Case DockStyle.Top, DockStyle.Bottom
                Height = _DockSize
        End Select
    End Sub

End Class
