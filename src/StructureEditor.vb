Public Class StructureEditor

    Friend DataTable As System.Data.DataTable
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

    ''' <summary>
    ''' 按当前行启用或禁用删除、上移和下移菜单项。
    ''' </summary>
    Private Sub RowColChange()
        If CurrencyManager1 Is Nothing Then
            CurrencyManager1 = CType(Me.BindingContext(DataTable), CurrencyManager)
        End If
        DeleteMenuItem.Enabled = CurrencyManager1.Count > 0
        MoveUpMenuItem.Enabled = CurrencyManager1.Position > 0
        MoveDownMenuItem.Enabled = CurrencyManager1.Position < CurrencyManager1.Count - 1
    End Sub

    ''' <summary>
    ''' 当前行与下一行交换位置。
    ''' </summary>
    Private Sub MoveDown()
        Dim i As Integer = CurrencyManager1.Position
        If i < 0 OrElse i >= CurrencyManager1.Count - 1 Then Return
        SwapRows(i, i + 1)
        CurrencyManager1.Position = i + 1
    End Sub

    ''' <summary>
    ''' 当前行与上一行交换位置。
    ''' </summary>
    Private Sub MoveUp()
        Dim i As Integer = CurrencyManager1.Position
        If i < 1 Then Return
        SwapRows(i, i - 1)
        CurrencyManager1.Position = i - 1
    End Sub

    ''' <summary>
    ''' 删除当前行。
    ''' </summary>
    Private Sub Delete()
        If CurrencyManager1.Count = 0 Then Return
        CurrencyManager1.RemoveAt(CurrencyManager1.Position)
    End Sub

    ''' <summary>
    ''' 交换两行的内容，DataTable 中行的先后即字段的先后。
    ''' </summary>
    Private Sub SwapRows(ByVal Index1 As Integer, ByVal Index2 As Integer)
        Dim Row1 As System.Data.DataRow = CType(CurrencyManager1.List(Index1), System.Data.DataRowView).Row
        Dim Row2 As System.Data.DataRow = CType(CurrencyManager1.List(Index2), System.Data.DataRowView).Row
        Dim Values As Object() = Row1.ItemArray
        Row1.ItemArray = Row2.ItemArray
        Row2.ItemArray = Values
    End Sub
End Class
