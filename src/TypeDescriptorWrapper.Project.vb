Partial Friend Class TypeDescriptorWrapper

    ''' <summary>
    ''' 包装 innerObject；filter 为 True 时只列出 names 中的属性，sort 为 True 时按 names 的顺序排列
    ''' </summary>
    Friend Sub New(ByVal innerObject As Object, ByVal names As String(), ByVal filter As Boolean, ByVal sort As Boolean)
        _innerObject = innerObject
        _propertyNames = names
        _filterProperties = filter
        _sortProperties = sort
    End Sub

End Class
