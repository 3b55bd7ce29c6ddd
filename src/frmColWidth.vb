Option Compare Text
Imports C1.Win.C1FlexGrid
''' <summary>
''' The dialog keeps both the FlexGrid control and its Table.
''' </summary>
Friend Class frmColWidth
    ''' <summary>
    ''' Lets the user give one width to every column that holds a selected cell of the table's grid,
    ''' or to the current column when nothing is selected. The constructor puts the current column's
    ''' width in the text box, Button1 resets it to 100, and btnOK checks the value, applies it and
    ''' closes with OK.
    ''' </summary>
    Private m_FlexGrid As C1FlexGrid
    Private m_Table As Table

    ''' <summary>
    ''' 设置 table 中选定单元格所在各列（没有选定时为当前列）的宽度；文本框中先填入当前列的宽度
    ''' </summary>
    Friend Sub New(ByVal table As Table)
        InitializeComponent()
        m_Table = table
        m_FlexGrid = table.Grid
        txtColWidth.Text = table.CurrentCol.Width.ToString()
    End Sub

    ''' <summary>
    ''' 把文本框设为新列的默认宽度
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        txtColWidth.Text = "100"
    End Sub

    ''' <summary>
    ''' 列宽须为正整数，否则提示并留在窗口中
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim width As Integer
        ' Rejects text that is not an integer and values below 1, so "abc", "0" and "-5" all warn.
        ' Returning without setting DialogResult keeps the dialog open.
        If Not Integer.TryParse(txtColWidth.Text, width) OrElse width < 1 Then
            MessageBox.Show("列宽须为正整数。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Each column is added only once, so three selected cells in the same column still give
        ' one entry.
        Dim columns As New List(Of DataGridViewColumn)
        For Each cell As DataGridViewCell In m_FlexGrid.SelectedCells
            If Not columns.Contains(cell.OwningColumn) Then columns.Add(cell.OwningColumn)
        Next
        ' With no selection and no current cell the list stays empty, so no width changes, but the
        ' dialog still closes with OK.
        If columns.Count = 0 AndAlso m_FlexGrid.CurrentCell IsNot Nothing Then columns.Add(m_FlexGrid.CurrentCell.OwningColumn)
        For Each column As DataGridViewColumn In columns
            column.Width = width
        Next
        ' Setting DialogResult closes the modal dialog.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
