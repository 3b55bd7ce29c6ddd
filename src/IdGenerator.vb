Option Compare Text

''' <summary>
''' 生成系统表的名称。每次调用返回一个新的唯一名称（不带连字符的 Guid）；DynaNames 在模块首次使用时
''' 各取一次，此后在整个进程中不变。
''' </summary>
Friend Module IdGenerator

    Private Function NewName() As String
        Return Guid.NewGuid().ToString("N")
    End Function

    Friend Function GenerateProjectConfigTableName() As String
        Return NewName()
    End Function

    Friend Function GenerateUserConfigTableName() As String
        Return NewName()
    End Function

    Friend Function GenerateRelation() As String
        Return NewName()
    End Function

    Friend Function GenerateColumnExpression() As String
        Return NewName()
    End Function

    Friend Function GenerateDataConfigTableName() As String
        Return NewName()
    End Function

    Friend Function GenerateRibbonConfigTableName() As String
        Return NewName()
    End Function

    Friend Function GenerateOuterDataSourceTableName() As String
        Return NewName()
    End Function

    Friend Function GenerateOuterDataTableName() As String
        Return NewName()
    End Function

    Friend Function CreateTemporaryTableName() As String
        Return NewName()
    End Function

    Friend Function CreateIncrementSeedTableName() As String
        Return NewName()
    End Function

    Friend Function CreateTableExtendTableName() As String
        Return NewName()
    End Function

    Friend Function CreateComponentTableName() As String
        Return NewName()
    End Function

End Module
