Option Compare Text

Namespace Syscmd
Partial Public Module Edit

    ''' <summary>
    ''' 插入文件
    ''' </summary>
    Public Sub InsertFile()
        ' Works on the table that is current when the command runs.
        Dim Table As Table = GlobalProperties.CurrentTable

    End Sub

End Module
End Namespace
