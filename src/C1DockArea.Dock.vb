Option Compare Text

Partial Friend Class C1DockArea

    ''' <summary>
    ''' 停靠一个窗口板: 左右区域中上下排列, 底部区域中左右排列; 区域的尺寸取最大的窗口板
    ''' </summary>
    Friend Sub AddPane(ByVal pane As Control)
        pane.Dock = If(Dock = DockStyle.Bottom, DockStyle.Left, DockStyle.Top)
        Controls.Add(pane)
        pane.BringToFront()
        DockSize = Math.Max(_DockSize, If(Dock = DockStyle.Bottom, pane.Height, pane.Width))
        RefreshDock()
    End Sub

    ''' <summary>
    ''' 移去停靠的窗口板; 区域空了就隐藏
    ''' </summary>
    Friend Sub RemovePane(ByVal pane As Control)
        Controls.Remove(pane)
        If Controls.Count = 0 Then Visible = False
    End Sub
End Class
