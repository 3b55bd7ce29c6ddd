Option Compare Text

Public Class frmCodeManager
    ''' <summary>
    ''' Row being edited; while it is Nothing, Load leaves the fields blank and saving adds a new
    ''' row.
    ''' </summary>
    Private dr As DataRow
    ''' <summary>
    ''' Setting DialogResult to Cancel closes the form when it was shown modally.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' 代码片段，随项目保存：每行一段，类别（Category）、名称（Name）和代码（Code）
    ''' </summary>
    Friend Shared Function Snippets() As System.Data.DataTable
        Dim t As System.Data.DataTable = ProjectFunction.SystemTable("CodeSnippets")
        ' The three columns are added only while the table has none, so later calls reuse the
        ' existing schema.
        If t.Columns.Count = 0 Then
            t.Columns.Add("Category", GetType(String))
            t.Columns.Add("Name", GetType(String))
            t.Columns.Add("Code", GetType(String))
        End If
        Return t
    End Function

    ''' <summary>
    ''' 类别列表为已有的各个类别；修改已有的片段时显示它的内容
    ''' </summary>
    Private Sub frmCodeManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For Each row As DataRow In Snippets.Rows
            ' Contains skips categories already listed, so a category shared by many snippets
            ' appears once.
            If Not cmbCategory.Items.Contains(row("Category")) Then cmbCategory.Items.Add(row("Category"))
        Next
        If dr Is Nothing Then Return
        cmbCategory.Text = CStr(dr("Category"))
        txtName.Text = CStr(dr("Name"))
        txtCode.Text = CStr(dr("Code"))
    End Sub

    ''' <summary>
    ''' 保存片段：类别和名称不能为空，同一类别中的名称不能重复
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If cmbCategory.Text.Trim = "" OrElse txtName.Text.Trim = "" Then
            MessageBox.Show(Me, "请输入类别和名称。", Text)
            Return
        End If
        For Each row As DataRow In Snippets.Rows
            ' Skipping dr lets an edited snippet keep its own name; under Option Compare Text,
            ' "Util" and "util" count as the same.
            If row IsNot dr AndAlso CStr(row("Category")) = cmbCategory.Text.Trim AndAlso CStr(row("Name")) = txtName.Text.Trim Then
                MessageBox.Show(Me, "类别" & cmbCategory.Text.Trim & "中已经有名为" & txtName.Text.Trim & "的代码。", Text)
                Return
            End If
        Next
        If dr Is Nothing Then
            dr = Snippets.NewRow
            ' The new row joins the table before its fields are set, and dr then points at it.
            Snippets.Rows.Add(dr)
        End If
        dr("Category") = cmbCategory.Text.Trim
        dr("Name") = txtName.Text.Trim
        ' Code is stored untrimmed so its leading indentation survives.
        dr("Code") = txtCode.Text
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
