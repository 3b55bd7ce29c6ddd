Option Compare Text

Partial Public Class UserFunctions

    ''' <summary>
    ''' 执行名为name的自定义函数，参数在函数代码中为Args(0)、Args(1)……，返回函数的结果
    ''' </summary>
    Public Function Execute(ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' When no extra arguments are passed, args is an empty array, not Nothing.
        Return EventCode.CallFunction(name, args)
    End Function

End Class
