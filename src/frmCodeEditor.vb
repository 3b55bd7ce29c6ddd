' Form part holding the code text being edited, its starting text, a title and a scratch rich text
' box.
Partial Friend Class frmCodeEditor
    Private originalCode As String
    Private codeTitle As String
    Private tempRichTextBox As System.Windows.Forms.RichTextBox

    Friend Property SourceCode As String

End Class
