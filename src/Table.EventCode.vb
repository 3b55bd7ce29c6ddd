Option Compare Text

''' <summary>
''' 表：当前行变化和附件的增加、打开时执行项目的事件代码
''' </summary>
Partial Public Class Table

    Private Sub EventCode_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _View.CurrentChanged
        ' Each change of the view's current item reaches the project's table event code as
        ' CurrentChanged.
        EventCode.RaiseTable("CurrentChanged", Me, New TableEventArgs(Me))
    End Sub

    ''' <summary>
    ''' 以行row、列colName依次执行附件事件eventNames的代码；代码取消时返回False，不再增加或打开附件
    ''' </summary>
    Friend Function RunAttachEvents(ByVal row As DataRow, ByVal colName As String, ByVal ParamArray eventNames() As String) As Boolean
        ' One argument object is shared, so every event runs even after an earlier one sets
        ' Cancel, and a Cancel from any of them makes the result False.
        Dim e As New RowColEventArgs(Me, New Row(Me, row), New Col(Me, BaseTable.Columns(colName)))
        For Each name As String In eventNames
            EventCode.RaiseTable(name, Me, e)
        Next
        Return Not e.Cancel
    End Function

End Class
