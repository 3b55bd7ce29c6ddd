''' <summary>
''' Dialog for picking the columns that a total is computed over.
''' </summary>
Friend Class frmSelectTotalColumns

    ''' <summary>
    ''' Checked column names joined by commas, set when Button3 is clicked.
    ''' </summary>
    Friend Values As String

    Private AggregateType As AggregateEnum

    Private CurrentTable As Table

    ''' <summary>
    ''' 为 table 选择按 aggregateType 统计的列：计数列出所有列，其余只列出数值列；上次统计过的列（Values）先勾选
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal aggregateType As AggregateEnum, ByVal lastValues As String)
        InitializeComponent()
        CurrentTable = table
        Me.AggregateType = aggregateType
        Text = TotalCaption(aggregateType)
        ' A Nothing lastValues is treated as empty, so no column starts checked.
        Dim last As New List(Of String)(If(lastValues, "").Split(","c))
        For Each column As DataGridViewColumn In table.Grid.Columns
            If Not column.Visible Then Continue For
            ' The type is looked up by DataPropertyName in table.Columns, so each visible grid
            ' column's DataPropertyName must name a table column.
            Dim dataType As ColumnDataType = table.Columns(column.DataPropertyName).DataType
            If aggregateType = AggregateEnum.Count OrElse dataType = ColumnDataType.Integer OrElse dataType = ColumnDataType.Numeric OrElse dataType = ColumnDataType.Currency Then
                CList.Items.Add(column.DataPropertyName, last.Contains(column.DataPropertyName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' 统计方式的名称
    ''' </summary>
    Friend Shared Function TotalCaption(ByVal aggregateType As AggregateEnum) As String
        Select Case aggregateType
            Case AggregateEnum.Average
                Return "平均值"
            Case AggregateEnum.Count
                Return "计数"
            Case AggregateEnum.Max
                Return "最大值"
            Case AggregateEnum.Min
                Return "最小值"
            Case Else
                ' Sum, and any other value, falls through to this caption.
                Return "求和"
        End Select
    End Function

    ''' <summary>
    ''' 表格中显示的行在列 colName 上按 aggregateType 的统计值，没有值时为空值；整数列的平均值为和除以个数（Avg 保留整数类型）
    ''' </summary>
    Friend Shared Function Total(ByVal table As Table, ByVal colName As String, ByVal aggregateType As AggregateEnum) As Object
        Dim functionName As String = aggregateType.ToString()
        ' The enum name becomes the Compute function, so Sum gives "Sum(...)"; Average is renamed
        ' because DataTable.Compute calls it Avg.
        If aggregateType = AggregateEnum.Average Then functionName = "Avg"
        Dim column As String = "(" & Syscmd.Filter.ColumnReference(colName) & ")"
        If aggregateType = AggregateEnum.Average AndAlso table.Columns(colName).DataType = ColumnDataType.Integer Then
            Dim count As Integer = CInt(table.BaseTable.Compute("Count" & column, table.View.Filter))
            ' Values 1 and 2 give Sum 3 over Count 2, so the result is 1.5 rather than an integer.
            ' With no rows Count is 0, and the Avg call below returns its empty result.
            If count > 0 Then Return Convert.ToDouble(table.BaseTable.Compute("Sum" & column, table.View.Filter)) / count
        End If
        Return table.BaseTable.Compute(functionName & column, table.View.Filter)
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        For i As Integer = 0 To CList.Items.Count - 1
            CList.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        For i As Integer = 0 To CList.Items.Count - 1
            CList.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' Values 为勾选的列，以逗号分隔；表格中各列的标题下显示统计值，没有勾选的列只显示标题
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Dim names As New List(Of String)
        For Each name As String In CList.CheckedItems
            names.Add(name)
        Next
        Values = String.Join(",", names)
        For Each column As DataGridViewColumn In CurrentTable.Grid.Columns
            Dim dc As DataCol = CurrentTable.DataTable.DataCols(column.DataPropertyName)
            ' Headers are reset to the base caption first, so a previous total line is replaced
            ' rather than stacked.
            If dc IsNot Nothing Then column.HeaderText = dc.BaseColumn.Caption
            If names.Contains(column.DataPropertyName) Then
                column.HeaderText &= vbCrLf & TotalCaption(AggregateType) & "：" & Convert.ToString(Total(CurrentTable, column.DataPropertyName, AggregateType))
            End If
        Next
        ' With a row template of 22, headers become 44 high when any total is shown and 22 when
        ' none is.
        CurrentTable.Grid.ColumnHeadersHeight = If(names.Count = 0, 1, 2) * CurrentTable.Grid.RowTemplate.Height
        DialogResult = DialogResult.OK
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
