Option Compare Text

Namespace XLS
''' <summary>
''' 报表：生成时的各个事件执行项目属性中同名事件的代码
''' </summary>
Partial Public Class Book

    ''' <summary>
    ''' Each handler here passes its event's arguments unchanged to EventCode.Raise, keyed by the
    ''' event's name written as a string literal; renaming an event does not change that literal, so
    ''' handler and name must be kept in step by hand.
    ''' </summary>
    Private Sub EventCode_BeforeBuild(ByVal sender As Object, ByVal e As BuildEventArgs) Handles Me.BeforeBuild
        EventCode.Raise("BeforeBuild", e)
    End Sub

    Private Sub EventCode_AfterBuild(ByVal sender As Object, ByVal e As BuildEventArgs) Handles Me.AfterBuild
        EventCode.Raise("AfterBuild", e)
    End Sub

    Private Sub EventCode_BuildDetail(ByVal sender As Object, ByVal e As DetailEventArgs) Handles Me.BuildDetail
        EventCode.Raise("BuildDetail", e)
    End Sub

    ''' <summary>
    ''' Page and group headers and footers each have a handler and a name of their own, so code for
    ''' a header and for its footer is raised separately.
    ''' </summary>
    Private Sub EventCode_BuildPageHeader(ByVal sender As Object, ByVal e As PageHeaderEventArgs) Handles Me.BuildPageHeader
        EventCode.Raise("BuildPageHeader", e)
    End Sub

    Private Sub EventCode_BuildPageFooter(ByVal sender As Object, ByVal e As PageFooterEventArgs) Handles Me.BuildPageFooter
        EventCode.Raise("BuildPageFooter", e)
    End Sub

    Private Sub EventCode_BuildGroupHeader(ByVal sender As Object, ByVal e As GroupHeaderEventArgs) Handles Me.BuildGroupHeader
        EventCode.Raise("BuildGroupHeader", e)
    End Sub

    Private Sub EventCode_BuildGroupFooter(ByVal sender As Object, ByVal e As GroupFooterEventArgs) Handles Me.BuildGroupFooter
        EventCode.Raise("BuildGroupFooter", e)
    End Sub

End Class
End Namespace
