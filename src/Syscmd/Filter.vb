Option Compare Text

Namespace Syscmd
Partial Public Module Filter

    Public Sub StartsWith()
        FilterString(FilterOperators.TextOperator.开头是)
    End Sub

    Public Sub NotStartsWith()
        FilterString(FilterOperators.TextOperator.开头不是)
    End Sub

    Public Sub EndsWith()
        FilterString(FilterOperators.TextOperator.结尾是)
    End Sub

    Public Sub NotEndsWith()
        FilterString(FilterOperators.TextOperator.结尾不是)
    End Sub

    Public Sub Contains()
        FilterString(FilterOperators.TextOperator.包含)
    End Sub

    Public Sub NotContains()
        FilterString(FilterOperators.TextOperator.不包含)
    End Sub

    Public Sub [Like]()
        FilterString(FilterOperators.TextOperator.类似)
    End Sub

    ''' <summary>
    ''' HideSameValues and ShowRedundantValues differ only in passing 0 or 1 to SameValuesFilter.
    ''' </summary>
    Public Sub HideSameValues()
        SameValuesFilter(0)
    End Sub

    Public Sub ShowRedundantValues()
        SameValuesFilter(1)
    End Sub

    ''' <summary>
    ''' Null and NotNull share NullFilter. True or False picks which of the two runs.
    ''' </summary>
    Public Sub Null()
        NullFilter(True)
    End Sub

    Public Sub NotNull()
        NullFilter(False)
    End Sub

End Module
End Namespace
