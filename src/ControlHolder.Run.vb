Option Compare Text

Partial Public Class ControlHolder

    ''' <summary>
    ''' 运行窗口时取出设计的控件: 控件放在宿主的位置, 不再由宿主处理它的单击、焦点和双击
    ''' </summary>
    Friend Function ReleaseChild() As Control
        ' Each handler is removed with the same target used when it was attached, so the child no
        ' longer routes clicks, focus, double clicks or mouse-down to the holder.
        Dim child As Control = _ChildControl
        RemoveHandler child.Click, AddressOf ChildControlClickEventHandler
        RemoveHandler child.MouseUp, AddressOf ChildControlClickEventHandler
        HookInner(child, False)
        RemoveHandler child.GotFocus, AddressOf ControlHolder_GotFocus
        RemoveHandler child.DoubleClick, AddressOf Child_DoubleClick
        RemoveHandler child.MouseDown, AddressOf Child_MouseDown
        ' A SplitContainer also had its splitter events hooked, and those are detached as well.
        If TypeOf child Is SplitContainer Then
            RemoveHandler CType(child, SplitContainer).SplitterMoving, AddressOf Split_SplitterMoving
            RemoveHandler CType(child, SplitContainer).SplitterMoved, AddressOf Split_SplitterMoved
        End If
        Me.Controls.Remove(child)
        ' The bounds are copied after removal, so the child takes the holder's rectangle in the
        ' parent's coordinates once the caller adds it there.
        child.Bounds = Me.Bounds
        Return child
    End Function
End Class
