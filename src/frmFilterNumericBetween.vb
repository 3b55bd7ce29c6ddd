Option Explicit On
Option Infer Off
Option Strict On
''' <summary>
''' Dialog that filters _Col of _Table by a two-bound numeric range.
''' </summary>
Friend Class frmFilterNumericBetween

    Private _Table As Table
    Private _Col As Col
    Private _NotBetween As Boolean

    ''' <summary>
    ''' 筛选 table 的数值列 col 介于（notBetween 为 True 时不介于）两个数值之间的行
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal col As Col, ByVal notBetween As Boolean)
        InitializeComponent()
        _Table = table
        _Col = col
        _NotBetween = notBetween
        ' The label shows which of the two modes the dialog runs in.
        Label1.Text = col.Name & If(notBetween, " 不介于：", " 介于：")
    End Sub

    ''' <summary>
    ''' 列 colName 介于 low 与 high 之间（含两端）的筛选条件；空的一端不限，两端都空时返回Nothing（不筛选）。
    ''' notBetween 为 True 时取其反面，空值也在其中。
    ''' </summary>
    Friend Shared Function BuildFilter(ByVal colName As String, ByVal low As Object, ByVal high As Object, ByVal notBetween As Boolean) As String
        Dim col As String = Syscmd.Filter.ColumnReference(colName)
        Dim parts As New List(Of String)
        ' Only DBNull marks an empty bound. Low 5 with high empty gives col >= 5; low 5 with high
        ' 10 gives col >= 5 AND col <= 10.
        If Not IsDBNull(low) Then parts.Add(col & " >= " & Syscmd.Filter.NumberLiteral(low))
        If Not IsDBNull(high) Then parts.Add(col & " <= " & Syscmd.Filter.NumberLiteral(high))
        ' When both bounds are empty there is no condition, and the caller closes with Cancel.
        If parts.Count = 0 Then Return Nothing
        Dim condition As String = String.Join(" AND ", parts)
        ' Negate receives the whole joined condition, not each bound separately.
        If notBetween Then Return Syscmd.Filter.Negate(condition, colName)
        Return condition
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim filter As String = BuildFilter(_Col.Name, C1NumericEdit1.Value, C1NumericEdit2.Value, _NotBetween)
        ' Nothing cancels without filtering; a failed ApplyFilter keeps the dialog open.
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
