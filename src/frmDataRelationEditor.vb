Option Compare Text
''' <summary>
''' Option Compare Text makes = and &lt;&gt; on strings here ignore case.
''' </summary>
Friend Class frmDataRelationEditor

    ''' <summary>
    ''' Kept until accept, where it supplies the relation's name, the relation to remove first and
    ''' the row to drop from the relations table.
    ''' </summary>
    Private Row As System.Data.DataRow

    ''' <summary>
    ''' 编辑 row 所定义的关系；row 为Nothing时新建关系
    ''' </summary>
    Friend Sub New(ByVal row As System.Data.DataRow)
        InitializeComponent()
        Me.Row = row
    End Sub

    Private Sub frmDataRelationEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each dt As DataTable In GlobalProperties.DataTables
            cmbParentTable.Items.Add(dt.Name)
            cmbChildTable.Items.Add(dt.Name)
        Next
        grdCols.Columns.Add("ParentColumn", "父表列")
        grdCols.Columns.Add("ChildColumn", "子表列")
        ' Set before the early exit, so a new relation also starts with path 0.
        cmRelationTable.SelectedIndex = 0
        If Row Is Nothing Then Exit Sub
        cmbParentTable.SelectedItem = Row("ParentTable")
        cmbChildTable.SelectedItem = Row("ChildTable")
        ' Column lists are stored comma-joined and paired by position: ParentColumns "A,B" with
        ' ChildColumns "X,Y" gives grid rows A–X and B–Y.
        Dim childColumns() As String = CStr(Row("ChildColumns")).Split(","c)
        Dim parentColumns() As String = CStr(Row("ParentColumns")).Split(","c)
        For i As Integer = 0 To parentColumns.Length - 1
            grdCols.Rows.Add(parentColumns(i), childColumns(i))
        Next
        ' A null flag shows as unchecked, and likewise a null path below becomes index 0.
        CascateUpdate.Checked = Not Row.IsNull("CascadeUpdate") AndAlso CBool(Row("CascadeUpdate"))
        CascateDelete.Checked = Not Row.IsNull("CascadeDelete") AndAlso CBool(Row("CascadeDelete"))
        cmRelationTable.SelectedIndex = If(Row.IsNull("RelationPath"), 0, CInt(Row("RelationPath")))
    End Sub

    ''' <summary>
    ''' 按所填内容建立关系，取代所编辑的关系；有误时提示，原关系不变
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim relations As System.Data.DataTable = ProjectFunction.RelationsTable()
        Dim r As DataRow = relations.NewRow
        r("ParentTable") = If(cmbParentTable.SelectedItem, "")
        r("ChildTable") = If(cmbChildTable.SelectedItem, "")
        ' Keeps grid rows with both cells filled; & "" turns an empty cell's Nothing into "", and
        ' the blank new-entry row is skipped.
        Dim pairs = grdCols.Rows.Cast(Of DataGridViewRow).Where(Function(g) Not g.IsNewRow AndAlso g.Cells(0).Value & "" <> "" AndAlso g.Cells(1).Value & "" <> "").ToList
        ' Both joins read the same filtered list, so parent and child names stay aligned by
        ' position.
        r("ParentColumns") = String.Join(",", pairs.Select(Function(g) CStr(g.Cells(0).Value)))
        r("ChildColumns") = String.Join(",", pairs.Select(Function(g) CStr(g.Cells(1).Value)))
        r("CascadeUpdate") = CascateUpdate.Checked
        r("CascadeDelete") = CascateDelete.Checked
        r("RelationPath") = cmRelationTable.SelectedIndex
        Dim old As DataRelation = Nothing
        Dim followed As Boolean
        If Row IsNot Nothing Then
            r("Name") = Row("Name")
            old = GlobalProperties.Relations(CStr(Row("Name")))
            ' The edited relation is removed before the new one is created; followed keeps
            ' RemoveRelation's result so the old relation can be rebuilt with it on failure.
            If old IsNot Nothing Then followed = ProjectFunction.RemoveRelation(old)
        Else
            ' A new relation is named Parent_Child, and if that name exists the suffix starts at
            ' 2, giving for example Orders_Items, then Orders_Items2, then Orders_Items3.
            Dim name As String = r("ParentTable") & "_" & r("ChildTable")
            Dim i As Integer = 1
            r("Name") = name
            Do While GlobalProperties.Relations.Contains(CStr(r("Name")))
                i += 1
                r("Name") = name & i
            Loop
        End If
        relations.Rows.Add(r)
        Try
            ProjectFunction.CreateRelation(r)
        Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is DataException
            relations.Rows.Remove(r)
            If old IsNot Nothing Then ProjectFunction.CreateRelation(Row, followed)
            MessageBox.Show(Me, ex.Message, Text)
            Exit Sub
        End Try
        ' The old row leaves the relations table only after the new relation succeeds, so the new
        ' row takes its place.
        If Row IsNot Nothing Then relations.Rows.Remove(Row)
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
