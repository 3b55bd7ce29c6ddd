''' <summary>
''' Table的列枚举器
''' </summary>
''' <remarks></remarks>
Partial Friend Class ADOXColumnEnumerator
    Implements IEnumerator(Of ADOXColumn)

End Class
