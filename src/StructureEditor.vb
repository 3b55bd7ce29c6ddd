Public Class StructureEditor

    Friend DataTable As DataTable
    Friend IsAccess As Boolean
    Friend TableCaption As String
    Private CurrencyManager1 As CurrencyManager '声明一个CurrencyManager对象

    ''' <summary>
    ''' There is no Handles clause here or on the menu handlers below, so they run only once
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub C1FlexGrid1_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        RowColChange()
    End Sub

    Private Sub MoveDownMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MoveDown()
    End Sub

    Private Sub MoveUpMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MoveUp()
    End Sub

    Private Sub DeleteMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Delete()
    End Sub
End Class
