Partial Friend Class CodeEditorForm

    ''' <summary>
    ''' Assembly here is a String field, not System.Reflection.Assembly.
    ''' </summary>
    Private Assembly As String
    Private ClassName As String
    Private SS As System.Windows.Forms.RichTextBox

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Undo and Redo call the editor control inside MyCodeEditor1 directly; the form keeps no
        ' history of its own.
        MyCodeEditor1.Editor.Undo()
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        MyCodeEditor1.Editor.Redo()
    End Sub

    ''' <summary>
    ''' 帮助：显示编辑器的帮助页
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Only switches the docking tab to the help page; the edited text and the dialog result
        ' are left as they are.
        MyCodeEditor1.C1DockingTab1.SelectedTab = MyCodeEditor1.HelpPage
    End Sub

End Class
