Option Compare Text
Imports C1.Win.C1FlexGrid

Friend Class frmExpressionEditor
    ''' <summary>
    ''' Qualified with System.Data because DataTable alone can bind to another type here.
    ''' </summary>
    Dim Dt As System.Data.DataTable
    Dim Col As System.Data.DataColumn

    ''' <summary>
    ''' 为 table 编写过滤条件：TableList 列出该表及其父表（经父关系），ColumnList 列出所选表的列，
    ''' ListBox1 列出所选列已有的值。
    ''' </summary>
    Friend Sub New(ByVal table As System.Data.DataTable)
        InitializeComponent()
        ' Only stores the table. The lists are filled when the form loads.
        Dt = table
    End Sub

    Private Sub frmExpressionEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Item 0 is the table itself. Each later item is a relation name in ParentRelations order,
        ' and SelectedTable relies on that order to map index n to relation n − 1.
        TableList.Items.Add(Dt.TableName)
        For Each rel As DataRelation In Dt.ParentRelations
            TableList.Items.Add(rel.RelationName)
        Next
        ' Setting the index raises SelectedIndexChanged, which fills ColumnList for the table
        ' itself.
        TableList.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' 第一项是表本身，其余各项依次是 Dt.ParentRelations 中的关系。
    ''' </summary>
    Private ReadOnly Property SelectedTable() As System.Data.DataTable
        Get
            ' Index -1 (no selection) also falls back to the table itself.
            If TableList.SelectedIndex <= 0 Then Return Dt
            Return Dt.ParentRelations(TableList.SelectedIndex - 1).ParentTable
        End Get
    End Property

    Private Sub TableList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TableList.SelectedIndexChanged
        ColumnList.Items.Clear()
        ' Values listed for the previous table's column no longer apply, so they are cleared too.
        ListBox1.Items.Clear()
        For Each dc As DataColumn In SelectedTable.Columns
            ColumnList.Items.Add(dc.ColumnName)
        Next
    End Sub

    Private Sub ColumnList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnList.SelectedIndexChanged
        ListBox1.Items.Clear()
        If ColumnList.SelectedItem Is Nothing Then Return
        Col = SelectedTable.Columns(CStr(ColumnList.SelectedItem))
        For Each r As DataRow In SelectedTable.Rows
            ' Lists each distinct non-null value once. Contains compares the boxed values with
            ' Equals, so repeated numbers or strings appear only once.
            If r(Col) IsNot DBNull.Value AndAlso Not ListBox1.Items.Contains(r(Col)) Then ListBox1.Items.Add(r(Col))
        Next
    End Sub

    ''' <summary>
    ''' 父表的列写作 Parent(关系名).[列名]。
    ''' </summary>
    Private Sub ColumnList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColumnList.DoubleClick
        If ColumnList.SelectedItem Is Nothing Then Return
        Dim prefix As String = ""
        ' A parent column is written through its relation, for example Parent(R1).[Amount].
        ' Columns of the table itself are written as just [Amount].
        If TableList.SelectedIndex > 0 Then prefix = "Parent(" & CStr(TableList.SelectedItem) & ")."
        InsertText(prefix & "[" & CStr(ColumnList.SelectedItem) & "]")
    End Sub

    ''' <summary>
    ''' 文本加单引号（内含的单引号成对），日期加 #，其余原样。
    ''' </summary>
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedItem Is Nothing Then Return
        Dim v As Object = ListBox1.SelectedItem
        If TypeOf v Is String Then
            ' Doubling embedded quotes keeps the literal intact: it's becomes 'it''s'.
            InsertText("'" & CStr(v).Replace("'", "''") & "'")
        ElseIf TypeOf v Is Date Then
            ' The invariant culture and a fixed pattern keep the literal independent of the user's
            ' regional settings.
            InsertText("#" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#")
        Else
            ' Numbers use the invariant culture, so 1.5 is written with a point even where the
            ' local decimal separator is a comma.
            InsertText(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
        End If
    End Sub

    Private Sub FunctionList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FunctionList.DoubleClick
        If FunctionList.SelectedItem IsNot Nothing Then InsertText(CStr(FunctionList.SelectedItem))
    End Sub

    Private Sub Operator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click, Button19.Click, Button20.Click, Button21.Click
        ' Spaces on both sides keep operators from running into neighbouring names or values.
        InsertText(" " & CType(sender, Button).Text & " ")
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtExpression.Clear()
        txtExpression.Focus()
    End Sub

    Private Sub InsertText(ByVal text As String)
        ' Replaces any selected text, or inserts at the caret when nothing is selected.
        txtExpression.SelectedText = text
        txtExpression.Focus()
    End Sub

    ''' <summary>
    ''' 为表达式列编写时是列的类型，表达式按列表达式检查；为Nothing时是过滤条件
    ''' </summary>
    Friend ColumnType As Type

    ''' <summary>
    ''' 先检查表达式（过滤条件用 Dt.Select，列表达式用一个同类型的表达式列），有误时提示并留在窗口中。
    ''' </summary>
    Private Sub bnnAccept_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bnnAccept.Click
        Try
            If ColumnType IsNot Nothing Then
                ' The expression is checked by adding an expression column to a schema-only clone,
                ' so Dt itself is never changed. A GUID name cannot clash with existing column
                ' names, and an invalid expression throws into the Catch block.
                Dt.Clone.Columns.Add(Guid.NewGuid.ToString("N"), ColumnType, txtExpression.Text)
                Me.DialogResult = DialogResult.OK
                Return
            End If
            ' Select is used only to parse and run the filter. Its result is discarded.
            Dt.Select(txtExpression.Text)
        Catch ex As Exception
            ' Returning without setting DialogResult keeps the dialog open so the expression can
            ' be corrected.
            MessageBox.Show(ex.Message, "表达式有误", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
