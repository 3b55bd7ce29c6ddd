Option Compare Text

Partial Public Class C1MainPage

    ''' <summary>
    ''' 本页的停靠区域: 第一次用到时在主窗口中建立; 只在本页的表是当前表且其中有窗口时显示
    ''' </summary>
    Friend Function GetDockArea(ByVal area As DockAreaEnum) As C1DockArea
        Select Case area
            Case DockAreaEnum.Left
                If LeftDa Is Nothing Then LeftDa = NewDockArea(DockStyle.Left)
                Return LeftDa
            Case DockAreaEnum.Right
                If RightDa Is Nothing Then RightDa = NewDockArea(DockStyle.Right)
                Return RightDa
            Case Else
                If BottomDa Is Nothing Then BottomDa = NewDockArea(DockStyle.Bottom)
                Return BottomDa
        End Select
    End Function

    Private Function NewDockArea(ByVal dock As DockStyle) As C1DockArea
        Dim da As New C1DockArea With {.Dock = dock, .Visible = False}
        Dim main As MainForm = MainForm.Instance
        main.Controls.Add(da)
        '在表格（填满其余部分）之后停靠
        main.Controls.SetChildIndex(da, main.Controls.GetChildIndex(main.Grid) + 1)
        RemoveHandler GlobalProperties.CurrentTableChanged, AddressOf ShowDockAreas
        AddHandler GlobalProperties.CurrentTableChanged, AddressOf ShowDockAreas
        Return da
    End Function

    ''' <summary>
    ''' 按当前表显示或隐藏本页的停靠区域
    ''' </summary>
    Friend Sub ShowDockAreas(ByVal current As Table)
        For Each da As C1DockArea In New C1DockArea() {LeftDa, RightDa, BottomDa}
            If da IsNot Nothing Then da.Visible = (current Is Table AndAlso da.Controls.Count > 0)
        Next
    End Sub
End Class
