''' <summary>
''' 文件的Table枚举器
''' </summary>
''' <remarks></remarks>
Partial Friend Class ADOXTableEnumerator
    Implements IEnumerator(Of ADOXDataTable)

End Class
