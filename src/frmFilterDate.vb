' Dialog that filters one date column of a table against a single calendar day, in one of six
' modes. The constructor records the table, column and mode, labels the prompt and prefills the
' date box. The OK handler turns the box value into a condition through the shared BuildFilter and
' passes it to Syscmd.Filter.ApplyFilter, setting DialogResult to OK only when that call returns
' True.
Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' 筛选某个日期
''' </summary>
Friend Class frmFilterDate
    Private m_Table As Table
    ''' <summary>
    ''' 筛选的列
    ''' </summary>
    Private m_Col As Col
    ''' <summary>
    ''' 筛选的模式
    ''' </summary>
    Private m_FilterMode As FilterModeEnum

    ''' <summary>
    ''' 筛选的模式
    ''' </summary>
    Friend Enum FilterModeEnum
        ''' <summary>
        ''' 等于
        ''' </summary>
        等于 = 0
        ''' <summary>
        ''' 不等于
        ''' </summary>
        不等于 = 1
        ''' <summary>
        ''' 早于
        ''' </summary>
        早于 = 2
        ''' <summary>
        ''' 不早于
        ''' </summary>
        不早于 = 3
        ''' <summary>
        ''' 晚于
        ''' </summary>
        晚于 = 4
        ''' <summary>
        ''' 不晚于
        ''' </summary>
        不晚于 = 5
    End Enum

    ''' <summary>
    ''' 按 mode 筛选 table 的日期列 col；日期框中先填入当前单元格的日期
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal col As Col, ByVal mode As FilterModeEnum)
        InitializeComponent()
        m_Table = table
        m_Col = col
        m_FilterMode = mode
        Label1.Text = col.Name & " " & mode.ToString() & "："
        ' The box is prefilled from the table's current cell value, which may be empty;
        ' BuildFilter's null branch handles an empty box.
        C1DateEdit1.Value = table.CurrentValue
    End Sub

    ''' <summary>
    ''' 列 colName 按 mode 与日期 value 所在的一天比较的筛选条件。value 为空时，等于筛选空值，不等于筛选非空值，其余方式返回Nothing（不筛选）。
    ''' 奇数的方式是前一个偶数方式的反面，空值也在其中。
    ''' </summary>
    Friend Shared Function BuildFilter(ByVal colName As String, ByVal mode As FilterModeEnum, ByVal value As Object) As String
        Dim col As String = Syscmd.Filter.ColumnReference(colName)
        If value Is Nothing OrElse IsDBNull(value) Then
            If mode = FilterModeEnum.等于 Then Return col & " IS NULL"
            If mode = FilterModeEnum.不等于 Then Return col & " IS NOT NULL"
            Return Nothing
        End If
        ' Time of day is dropped, so every mode compares whole days: for 早于 with a value at 15:30
        ' on day D, the condition is col < D 00:00, which leaves out all of D.
        Dim day As Date = CDate(value).Date
        Dim condition As String
        Select Case mode
            Case FilterModeEnum.早于, FilterModeEnum.不早于
                condition = col & " < " & Syscmd.Filter.DateLiteral(day)
            Case FilterModeEnum.晚于, FilterModeEnum.不晚于
                ' Later than a day starts at midnight of the following day, so rows at any time on
                ' the chosen day do not match.
                condition = col & " >= " & Syscmd.Filter.DateLiteral(day.AddDays(1))
            Case Else
                condition = col & " >= " & Syscmd.Filter.DateLiteral(day) & " AND " & col & " < " & Syscmd.Filter.DateLiteral(day.AddDays(1))
        End Select
        ' The odd members reuse the even condition, negated: 不早于 negates col < D, and 不晚于 negates
        ' col >= D+1.
        If mode Mod 2 = 1 Then Return Syscmd.Filter.Negate(condition, colName)
        Return condition
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1DateEdit1.UpdateValueWithCurrentText()
        Dim filter As String = BuildFilter(m_Col.Name, m_FilterMode, C1DateEdit1.Value)
        ' An empty box in an ordering mode gives no condition, so the dialog closes as Cancel
        ' without calling ApplyFilter.
        If filter Is Nothing Then
            DialogResult = DialogResult.Cancel
        ElseIf Syscmd.Filter.ApplyFilter(m_Table, filter) Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
