''' <summary>
''' Sets row heights, either a typed value or automatic sizing.
''' </summary>
Friend Class frmRowHeight

    Private Grid As C1.Win.C1FlexGrid.C1FlexGrid

    Private CurrentTable As Table

    ''' <summary>
    ''' 设置 table 的行高；CheckedListBox1 列出表格中显示的列，自动调整行高时按勾选的列的内容
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        CurrentTable = table
        Grid = table.Grid
        ' Starts from the template height, which new rows take.
        txtRowHeight.Text = Grid.RowTemplate.Height.ToString()
        For Each column As DataGridViewColumn In Grid.Columns
            ' Visible columns are listed by DataPropertyName, all checked; automatic sizing
            ' matches cells to these names.
            If column.Visible Then CheckedListBox1.Items.Add(column.DataPropertyName, True)
        Next
    End Sub

    ''' <summary>
    ''' 所有行等高时为所有行，否则为选定单元格所在的行（没有选定时为当前行）
    ''' </summary>
    Private Function TargetRows() As List(Of DataGridViewRow)
        Dim rows As New List(Of DataGridViewRow)
        ' Uniform height and automatic sizing act on every row; otherwise each row with a selected
        ' cell is taken once.
        If chkSameHeight.Checked OrElse AutoRowHeight.Checked Then
            For Each row As DataGridViewRow In Grid.Rows
                rows.Add(row)
            Next
        Else
            For Each cell As DataGridViewCell In Grid.SelectedCells
                If Not rows.Contains(cell.OwningRow) Then rows.Add(cell.OwningRow)
            Next
            If rows.Count = 0 AndAlso Grid.CurrentRow IsNot Nothing Then rows.Add(Grid.CurrentRow)
        End If
        Return rows
    End Function

    ''' <summary>
    ''' 指定行高：须为正整数，否则提示并留在窗口中。自动调整：各行按勾选的列的内容（自动换行）取高度，所有行等高时都取其中最高的
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim rows As List(Of DataGridViewRow) = TargetRows()
        If EnterRowHeight.Checked Then
            Dim height As Integer
            ' Text that is not an integer, or a value below 2 such as 1, shows the warning and
            ' returns before DialogResult is set, so the dialog stays open.
            If Not Integer.TryParse(txtRowHeight.Text, height) OrElse height < 2 Then
                MessageBox.Show("行高须为大于1的整数。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' The template changes only for a typed height applied to all rows, so rows added
            ' later get that height too.
            If chkSameHeight.Checked Then Grid.RowTemplate.Height = height
            For Each row As DataGridViewRow In rows
                row.Height = height
            Next
        Else
            Dim heights As New List(Of Integer)
            For Each row As DataGridViewRow In rows
                ' Starting at the template height means automatic sizing never makes a row shorter
                ' than the template.
                Dim height As Integer = Grid.RowTemplate.Height
                For Each name As String In CheckedListBox1.CheckedItems
                    For Each cell As DataGridViewCell In row.Cells
                        If cell.OwningColumn.DataPropertyName = name Then
                            ' Wrapping is set on the column's default style and stays after the
                            ' dialog closes; it makes PreferredSize measure the wrapped text
                            ' height.
                            cell.OwningColumn.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                            height = Math.Max(height, cell.PreferredSize.Height)
                        End If
                    Next
                Next
                heights.Add(height)
            Next
            For i As Integer = 0 To rows.Count - 1
                ' For measured heights 22, 40 and 31, uniform height gives every row 40; otherwise
                ' the rows get 22, 40 and 31.
                rows(i).Height = If(chkSameHeight.Checked, heights.Max(), heights(i))
            Next
        End If
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
