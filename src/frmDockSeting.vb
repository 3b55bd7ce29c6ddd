Option Compare Text
''' <summary>
''' Shows a table's docking options in a combo box and check boxes when it loads. Button1 writes
''' them back to the table, saves the table to a sheet named by its display name plus the dock
''' settings suffix, and closes with OK.
''' </summary>
Friend Class frmDockSeting

    ''' <summary>
    ''' Table whose docking panel options this dialog shows and changes.
    ''' </summary>
    Private m_Table As Table

    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        m_Table = table
    End Sub

    Private Sub frmDockSeting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The combo index is used as the DockAreaEnum value, so the items must stay in the enum's
        ' order.
        cmbDockArea.SelectedIndex = m_Table.DockArea
        chkTitle.Checked = m_Table.DockTitle
        chkAutoOpen.Checked = m_Table.AutoOpen
        chkAutoHide.Checked = m_Table.AutoHide
        chkShowCaption.Checked = m_Table.ShowCaption
        chkAllowClose.Checked = m_Table.AllowClose
    End Sub

    ''' <summary>
    ''' 写入表的停靠设置，随项目保存
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Converts the index back to the enum by the same position mapping used on load.
        m_Table.DockArea = CType(cmbDockArea.SelectedIndex, DockAreaEnum)
        m_Table.DockTitle = chkTitle.Checked
        m_Table.AutoOpen = chkAutoOpen.Checked
        m_Table.AutoHide = chkAutoHide.Checked
        m_Table.ShowCaption = chkShowCaption.Checked
        m_Table.AllowClose = chkAllowClose.Checked
        ProjectFunction.SaveSheet(m_Table, m_Table._displayName & ProjectFunction.DockSettingsSuffix)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
