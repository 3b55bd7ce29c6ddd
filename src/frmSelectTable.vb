' Dialog for picking one name from a list.
Option Compare Text

Imports System

Friend Class frmSelectTable

    ''' <summary>
    ''' 从名称列表中选择一项，选中的名称是 lstTables.Text
    ''' </summary>
    Friend Sub New(ByVal title As String, ByVal names As IEnumerable(Of String))
        InitializeComponent()
        Text = title
        lstTables.Items.AddRange(names.Cast(Of Object).ToArray())
        ' Pre-selects the first name so OK works at once. With an empty list nothing is selected,
        ' and OK does nothing.
        If lstTables.Items.Count > 0 Then lstTables.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click, lstTables.DoubleClick
        ' The button and a list double-click share this handler. Setting DialogResult closes a
        ' modal form.
        If lstTables.SelectedIndex >= 0 Then DialogResult = DialogResult.OK
    End Sub

End Class
