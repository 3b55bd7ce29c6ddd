Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmFilterNumeric

    Private _Table As Table
    Private _Col As Col
    Private _FilterMode As frmFilterNumeric.FilterModeEnum

    ''' <summary>
    ''' Explicit values keep each mode's integer fixed if members are reordered.
    ''' </summary>
    Friend Enum FilterModeEnum As Integer
        等于 = 0
        不等于 = 1
        大于 = 2
        不大于 = 3
        小于 = 4
        不小于 = 5
    End Enum

    ''' <summary>
    ''' 按 mode 筛选 table 的数值列 col；数值框中先填入当前单元格的值
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal col As Col, ByVal mode As FilterModeEnum)
        InitializeComponent()
        _Table = table
        _Col = col
        _FilterMode = mode
        ' The enum member name doubles as the label text, so renaming a member changes the caption
        ' and the names OpenColumnFilter parses.
        Label1.Text = col.Name & " " & mode.ToString() & "："
        ' The number box starts from the current cell's value.
        C1NumericEdit1.Value = table.CurrentValue
    End Sub

    ''' <summary>
    ''' 列 colName 按 mode 与数值 value 比较的筛选条件。value 为空时，等于筛选空值，不等于筛选非空值，其余方式返回Nothing（不筛选）。
    ''' 不等于、不大于、不小于是等于、大于、小于的反面，空值也在其中。
    ''' </summary>
    Friend Shared Function BuildFilter(ByVal colName As String, ByVal mode As FilterModeEnum, ByVal value As Object) As String
        Dim col As String = Syscmd.Filter.ColumnReference(colName)
        If value Is Nothing OrElse IsDBNull(value) Then
            ' With no value, only the two equality modes produce a condition.
            If mode = FilterModeEnum.等于 Then Return col & " IS NULL"
            If mode = FilterModeEnum.不等于 Then Return col & " IS NOT NULL"
            Return Nothing
        End If
        ' 等于 and 不等于 keep "="; the other modes take the operator of their positive form, and the 不
        ' modes are negated below.
        Dim op As String = "="
        If mode = FilterModeEnum.大于 OrElse mode = FilterModeEnum.不大于 Then op = ">"
        If mode = FilterModeEnum.小于 OrElse mode = FilterModeEnum.不小于 Then op = "<"
        Dim condition As String = col & " " & op & " " & Syscmd.Filter.NumberLiteral(value)
        ' Relies on the explicit enum values, since every 不 mode is odd. For example, 不大于 (3) with
        ' 10 builds col > 10, and Negate then reverses it.
        If CInt(mode) Mod 2 = 1 Then Return Syscmd.Filter.Negate(condition, colName)
        Return condition
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim filter As String = BuildFilter(_Col.Name, _FilterMode, C1NumericEdit1.Value)
        ' Nothing closes the dialog with Cancel and leaves the table unfiltered; a False from
        ' ApplyFilter keeps the dialog open.
        If filter Is Nothing Then
            DialogResult = DialogResult.Cancel
        ElseIf Syscmd.Filter.ApplyFilter(_Table, filter) Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
