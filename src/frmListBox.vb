' Pick-list dialog: clicking an item or pressing Enter closes it with OK, and Escape closes it
' with Cancel.
Option Compare Text
Imports C1.Win.C1Input
Public Class frmListBox

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 单击一项或按回车选定它并关闭, Esc 放弃
    ''' </summary>
    Private Sub ListBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ListBox.Click
        ' A click on empty space leaves no selection, so the dialog stays open.
        If ListBox.SelectedIndex >= 0 Then Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ListBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ListBox.KeyDown
        If e.KeyCode = Keys.Enter Then Me.DialogResult = DialogResult.OK
        If e.KeyCode = Keys.Escape Then Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
