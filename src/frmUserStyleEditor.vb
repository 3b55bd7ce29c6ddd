Option Compare Text
Friend Class frmUserStyleEditor

    Private TableUserStyle As System.Data.DataTable
    Private dv As System.Data.DataView
    ''' <summary>
    ''' WithEvents lets Handles clauses subscribe to Cm's events.
    ''' </summary>
    Private WithEvents Cm As CurrencyManager

    ''' <summary>
    ''' Cancel only closes the form and never calls AcceptChange.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler leaves the form open after AcceptChange.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Call AcceptChange()
    End Sub

    ''' <summary>
    ''' 结束当前样式的编辑并接受全部更改。
    ''' </summary>
    Private Sub AcceptChange()
        Cm.EndCurrentEdit()
        TableUserStyle.AcceptChanges()
    End Sub

End Class
