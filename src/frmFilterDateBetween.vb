' Dialog that filters a date column to an inclusive range of whole days. The OK handler commits
' both boxes and checks that both hold dates in order. It then builds the condition with the
' shared BuildFilter and applies it through Syscmd.Filter.ApplyFilter, staying open if either the
' check or the apply fails.
Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' 筛选介于某两个日期之间的日期
''' </summary>
Friend Class frmFilterDateBetween
    Private m_table As Table
    Private m_Col As Col
    ''' <summary>
    ''' 是否需要验证时间的有效性
    ''' </summary>
    Private m_VilateDate As Boolean

    ''' <summary>
    ''' 筛选 table 的日期列 col 介于两个日期之间（含两端的整天）的行；两个日期都要有效
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal col As Col)
        InitializeComponent()
        m_table = table
        m_Col = col
        m_VilateDate = True
        Label1.Text = col.Name & " 介于："
    End Sub

    ''' <summary>
    ''' 列 colName 介于 first 与 last 所在两天之间的筛选条件
    ''' </summary>
    Friend Shared Function BuildFilter(ByVal colName As String, ByVal first As Date, ByVal last As Date) As String
        Dim col As String = Syscmd.Filter.ColumnReference(colName)
        ' The upper bound is an exclusive midnight after last, so with last at 08:00 on day D,
        ' every row on D up to its end still matches.
        Return col & " >= " & Syscmd.Filter.DateLiteral(first.Date) & " AND " & col & " < " & Syscmd.Filter.DateLiteral(last.Date.AddDays(1))
    End Function

    ''' <summary>
    ''' 验证时，两个日期都要填写，且前一个不晚于后一个；否则提示并留在窗口中
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        C1DateEdit1.UpdateValueWithCurrentText()
        C1DateEdit2.UpdateValueWithCurrentText()
        ' The DBNull tests come first, so CDate is never applied to an empty box; the order
        ' comparison uses the full values, including time.
        If m_VilateDate AndAlso (IsDBNull(C1DateEdit1.Value) OrElse IsDBNull(C1DateEdit2.Value) OrElse CDate(C1DateEdit1.Value) > CDate(C1DateEdit2.Value)) Then
            MessageBox.Show("请输入有效的起止日期。", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If Syscmd.Filter.ApplyFilter(m_table, BuildFilter(m_Col.Name, CDate(C1DateEdit1.Value), CDate(C1DateEdit2.Value))) Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub
End Class
