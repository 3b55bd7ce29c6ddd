Public Class frmRebbionPreview
    ''' <summary>
    ''' Not created here, so it stays Nothing until something assigns it: the designed context menus by name.
    ''' </summary>
    Friend ContextMenus As Dictionary(Of String, C1ContextMenu)
    Private Sub frmRebbionPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set during Load, before first display, so the form opens already maximized.
        Me.WindowState = FormWindowState.Maximized
        If ContextMenus IsNot Nothing Then ContextMenuList.Items.AddRange(ContextMenus.Keys.ToArray)
    End Sub

    ''' <summary>
    ''' 显示选中的快捷菜单，之后右键单击 LinkLabel1 也显示它
    ''' </summary>
    Private Sub ContextMenuList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuList.SelectedIndexChanged
        Dim menu As C1ContextMenu = ContextMenus(CStr(ContextMenuList.SelectedItem))
        LinkLabel1.ContextMenuStrip = menu
        menu.Show(LinkLabel1, New Point(0, LinkLabel1.Height))
    End Sub
End Class
