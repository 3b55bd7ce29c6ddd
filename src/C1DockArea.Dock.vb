Option Compare Text

Partial Friend Class C1DockArea

    '停靠着的各窗口板停靠前的宽（左右）或高（底部）
    Private ReadOnly _paneSizes As New Dictionary(Of Control, Integer)

    ''' <summary>
    ''' 停靠一个窗口板: 左右区域中上下排列, 底部区域中左右排列; 区域的尺寸取最大的窗口板
    ''' </summary>
    Friend Sub AddPane(ByVal pane As Control)
        ' The pane's size along the area's axis is recorded before docking changes it: height for
        ' a bottom area, width for a side area. Adding the same pane again overwrites its entry.
        _paneSizes(pane) = If(Dock = DockStyle.Bottom, pane.Height, pane.Width)
        ' A bottom area docks panes Left so they sit side by side; a side area docks them Top so
        ' they stack.
        pane.Dock = If(Dock = DockStyle.Bottom, DockStyle.Left, DockStyle.Top)
        Controls.Add(pane)
        ' Docking lays controls out from the back of the z-order. Bringing the new pane to the
        ' front therefore places it after the panes already docked.
        pane.BringToFront()
        FitPanes()
    End Sub

    ''' <summary>
    ''' 区域的宽（左右）或高（底部）取停靠着的最大的窗口板
    ''' </summary>
    Private Sub FitPanes()
        ' For example, panes of 200 and 260 give an area of 260. Max needs at least one entry:
        ' AddPane has just added one, and RemovePane only calls this while controls remain.
        DockSize = _paneSizes.Values.Max()
        RefreshDock()
    End Sub

    ''' <summary>
    ''' 自动隐藏: 鼠标离开区域（且焦点不在其中）后收起为窄条, 鼠标移到窄条上时展开
    ''' </summary>
    Friend WriteOnly Property AutoHide() As Boolean
        Set(ByVal value As Boolean)
            _AutoHide = value
            ' The timer is created once, on the first enable, and is left running. Assigning it to
            ' the WithEvents field connects Timer_Tick.
            If value AndAlso Timer Is Nothing Then Timer = New System.Windows.Forms.Timer With {.Interval = 300, .Enabled = True}
            ' When auto-hide is turned off, the area is laid out again at its full dock size.
            If Not value Then RefreshDock()
        End Set
    End Property

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
        ' Ticks do nothing while auto-hide is off or the area is hidden.
        If Not _AutoHide OrElse Not Visible Then Exit Sub
        ' MousePosition is in screen coordinates, so the client rectangle is converted to screen
        ' coordinates before the test. Without focus or the mouse inside, the area shrinks to a
        ' 6-pixel strip.
        Dim size As Integer = If(ContainsFocus OrElse RectangleToScreen(ClientRectangle).Contains(MousePosition), _DockSize, 6)
        If Dock = DockStyle.Bottom Then Height = size Else Width = size
    End Sub

    ''' <summary>
    ''' 移去停靠的窗口板; 区域空了就隐藏, 否则取其余窗口板中最大的尺寸
    ''' </summary>
    Friend Sub RemovePane(ByVal pane As Control)
        Controls.Remove(pane)
        ' The pane's size entry is dropped so it no longer counts toward the area's size.
        _paneSizes.Remove(pane)
        ' For example, removing the 260 pane and leaving a 200 pane shrinks the area to 200.
        If Controls.Count = 0 Then Visible = False Else FitPanes()
    End Sub
End Class
