Option Compare Text
Friend Class frmAddDataColumn
    Private OldName As String
    Private OldCaption As String

    ''' <summary>
    ''' EditColumn starts False; OldName and OldCaption start as Nothing.
    ''' </summary>
    Private EditColumn As Boolean = False
End Class
