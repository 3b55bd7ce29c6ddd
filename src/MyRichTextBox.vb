Option Compare Text

''' <summary>
''' MyCodeEditor 中编辑代码的文本框（Editor），按 RichTextBox 使用。
''' </summary>
Public Class MyRichTextBox
    Inherits RichTextBox
End Class
