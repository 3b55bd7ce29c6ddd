Option Compare Text

''' <summary>
''' Dialog for table relations; its buttons and list come from the designer partial.
''' </summary>
Friend Class frmDataRelationList

    Private Sub frmDataRelationList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FillList()
    End Sub

    ''' <summary>
    ''' 列出项目的各关系
    ''' </summary>
    Private Sub FillList()
        ' The list is cleared first, so reloading after add, edit or delete does not duplicate
        ' entries.
        lstRelations.Items.Clear()
        For Each rel As DataRelation In GlobalProperties.Relations
            lstRelations.Items.Add(rel.RelationName)
        Next
    End Sub

    ''' <summary>
    ''' Looks the relation up by the displayed name and returns Nothing when no item is selected.
    ''' </summary>
    Private ReadOnly Property SelectedRelation() As DataRelation
        Get
            If lstRelations.SelectedItem Is Nothing Then Return Nothing
            Return GlobalProperties.Relations(CStr(lstRelations.SelectedItem))
        End Get
    End Property

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Passing Nothing opens the editor for a new relation. The list is reloaded only when the
        ' editor returns OK.
        Using f As New frmDataRelationEditor(Nothing)
            If f.ShowDialog(Me) = DialogResult.OK Then FillList()
        End Using
    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lstRelations.DoubleClick
        ' Relations that are not fxDataRelation have no backing row, so the edit request is
        ' silently ignored for them.
        Dim rel As fxDataRelation = TryCast(SelectedRelation, fxDataRelation)
        If rel Is Nothing Then Exit Sub
        Using f As New frmDataRelationEditor(rel.DataRow)
            If f.ShowDialog(Me) = DialogResult.OK Then FillList()
        End Using
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim rel As DataRelation = SelectedRelation
        If rel Is Nothing Then Exit Sub
        ' The relation is removed through ProjectFunction first. Only an fxDataRelation also has
        ' its stored row removed from the relations table.
        ProjectFunction.RemoveRelation(rel)
        If TypeOf rel Is fxDataRelation Then ProjectFunction.RelationsTable().Rows.Remove(CType(rel, fxDataRelation).DataRow)
        FillList()
    End Sub

    ''' <summary>
    ''' 新名称不能为空，也不能与其它关系重名
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim rel As DataRelation = SelectedRelation
        If rel Is Nothing Then Exit Sub
        Dim name As String = InputBox("请输入新名称：", "重命名关系", rel.RelationName).Trim
        ' Under Option Compare Text this = ignores case, so a rename that only changes letter case
        ' counts as unchanged and does nothing.
        If name = "" OrElse name = rel.RelationName Then Exit Sub
        ' The duplicate check runs against every relation in the project, not just the listed one.
        If GlobalProperties.Relations.Contains(name) Then
            MessageBox.Show(Me, "已经存在名为 " & name & " 的关系！", Text)
            Exit Sub
        End If
        ProjectFunction.RenameRelation(rel, name)
        FillList()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
