Option Compare Text
Friend Class frmAddExpressionColumn
    Private OldName As String
    Private OldCaption As String
    ''' <summary>
    ''' EditColumn defaults to False; OldName and OldCaption stay Nothing until assigned.
    ''' </summary>
    Private EditColumn As Boolean = False

End Class
