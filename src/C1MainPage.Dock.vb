Option Compare Text

Partial Public Class C1MainPage

    ''' <summary>
    ''' 本页的停靠区域: 第一次用到时在主窗口中建立; 只在本页的表是当前表且其中有窗口时显示
    ''' </summary>
    Friend Function GetDockArea(ByVal area As DockAreaEnum) As C1DockArea
        ' Each area is created on first request and cached in its field. Later calls return the
        ' same instance.
        Select Case area
            Case DockAreaEnum.Left
                If LeftDa Is Nothing Then LeftDa = NewDockArea(DockStyle.Left)
                Return LeftDa
            Case DockAreaEnum.Right
                If RightDa Is Nothing Then RightDa = NewDockArea(DockStyle.Right)
                Return RightDa
            Case DockAreaEnum.Bottom
                If BottomDa Is Nothing Then BottomDa = NewDockArea(DockStyle.Bottom)
                Return BottomDa
            Case Else
                ' The first request for the document area also creates its tab page and stores the
                ' main form's tab control in Tabs. ShowDocument, CloseDocument and the tab handler
                ' depend on these being set here.
                If DocumentDa Is Nothing Then
                    DocumentDa = NewDockArea(DockStyle.Fill)
                    DocumentPage = New C1PanelPage
                    Tabs = MainForm.Instance.tabControl1
                End If
                ' The page is re-inserted directly after this page whenever CloseDocument has
                ' removed it.
                If Not Tabs.TabPages.Contains(DocumentPage) Then Tabs.TabPages.Insert(Tabs.TabPages.IndexOf(Me) + 1, DocumentPage)
                Return DocumentDa
        End Select
    End Function

    '文档区域: 主窗口中本页之后的一页（DocumentPage）, 选中它时文档区域代替表格显示
    Private DocumentDa As C1DockArea
    Private DocumentPage As C1PanelPage

    ''' <summary>
    ''' 显示文档区域: 其页面以停靠窗口的标题为标题, 并被选中
    ''' </summary>
    Friend Sub ShowDocument(ByVal caption As String)
        DocumentPage.Text = caption
        ' Selecting a tab that is already selected raises no SelectedIndexChanged event, so the
        ' handler is called directly to update visibility.
        If Tabs.SelectedTab Is DocumentPage Then Tabs_SelectedIndexChanged(Tabs, EventArgs.Empty) Else Tabs.SelectedTab = DocumentPage
    End Sub

    ''' <summary>
    ''' 文档区域空了: 去掉其页面, 回到本页
    ''' </summary>
    Friend Sub CloseDocument()
        ' The page is kept while any window is still docked in the document area.
        If DocumentDa.Controls.Count > 0 Then Exit Sub
        ' This page is selected before the document page is removed, so the selection lands on
        ' this page.
        Tabs.SelectedTab = Me
        Tabs.TabPages.Remove(DocumentPage)
    End Sub

    Private Sub Tabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Tabs.SelectedIndexChanged
        DocumentDa.Visible = Tabs.SelectedTab Is DocumentPage
        ' The grid is hidden for any C1PanelPage, including document pages that belong to other
        ' pages.
        MainForm.Instance.Grid.Visible = Not TypeOf Tabs.SelectedTab Is C1PanelPage
    End Sub

    Private Function NewDockArea(ByVal dock As DockStyle) As C1DockArea
        Dim da As New C1DockArea With {.Dock = dock, .Visible = False}
        Dim main As MainForm = MainForm.Instance
        main.Controls.Add(da)
        '在表格（填满其余部分）之后停靠; 文档区域与表格占同一处
        main.Controls.SetChildIndex(da, main.Controls.GetChildIndex(main.Grid) + 1)
        ' Removing before adding keeps one subscription, however many areas this page creates.
        RemoveHandler GlobalProperties.CurrentTableChanged, AddressOf ShowDockAreas
        AddHandler GlobalProperties.CurrentTableChanged, AddressOf ShowDockAreas
        Return da
    End Function

    ''' <summary>
    ''' 按当前表显示或隐藏本页的停靠区域
    ''' </summary>
    Friend Sub ShowDockAreas(ByVal current As Table)
        ' The document area is left out here because its visibility follows the tab selection
        ' instead.
        For Each da As C1DockArea In New C1DockArea() {LeftDa, RightDa, BottomDa}
            ' An area is shown only when this page's table is the current table and the area holds
            ' at least one docked window.
            If da IsNot Nothing Then da.Visible = (current Is Table AndAlso da.Controls.Count > 0)
        Next
    End Sub
End Class
