Partial Public Class UserFunctions

    ''' <summary>
    ''' 项目的自定义函数，随项目保存：每行一个函数，名称（Name）和代码（Code）
    ''' </summary>
    Friend ReadOnly Property Table() As System.Data.DataTable
        Get
            Dim t As System.Data.DataTable = ProjectFunction.SystemTable("UserFunctions")
            ' A table with no columns is treated as new and gets Name and Code once; after that,
            ' later reads reuse the existing columns.
            If t.Columns.Count = 0 Then
                t.Columns.Add("Name", GetType(String))
                t.Columns.Add("Code", GetType(String))
            End If
            Return t
        End Get
    End Property

End Class
