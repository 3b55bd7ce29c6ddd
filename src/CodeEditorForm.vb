Partial Friend Class CodeEditorForm

    ''' <summary>
    ''' Assembly here is a String field, not System.Reflection.Assembly.
    ''' </summary>
    Private Assembly As String
    Private ClassName As String
    Private SS As System.Windows.Forms.RichTextBox

End Class
