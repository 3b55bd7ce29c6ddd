Option Explicit On
Option Infer Off
Option Strict On
Friend Class frmFilterString

    Private _Table As Table
    Private _Col As Col
    Private _FilterMode As frmFilterString.FilterModeEnum

    ''' <summary>
    ''' Explicit values 0 to 9 keep each mode's integer fixed if members are reordered.
    ''' </summary>
    Public Enum FilterModeEnum As Integer
        等于 = 0
        不等于 = 1
        开头是 = 2
        结尾是 = 3
        包含 = 4
        开头不是 = 5
        结尾不是 = 6
        不包含 = 7
        类似 = 8
        不类似 = 9
    End Enum

    ''' <summary>
    ''' 按 mode 筛选 table 的列 col；文本框中先填入当前单元格的内容
    ''' </summary>
    Friend Sub New(ByVal table As Table, ByVal col As Col, ByVal mode As FilterModeEnum)
        InitializeComponent()
        _Table = table
        _Col = col
        _FilterMode = mode
        Label1.Text = col.Name & " " & mode.ToString() & "："
        ' DBNull in the current cell becomes an empty text box.
        TextBox1.Text = Convert.ToString(table.CurrentValue)
    End Sub

    ''' <summary>
    ''' 列 colName 按 mode 与文字 value 比较的筛选条件；空值按空文字比较，类似与不类似时 value 本身就是模式
    ''' </summary>
    Friend Shared Function BuildFilter(ByVal colName As String, ByVal mode As FilterModeEnum, ByVal value As String) As String
        ' Converting to text and mapping null to '' lets every mode compare null cells as empty
        ' text.
        Dim text As String = "IsNull(Convert(" & Syscmd.Filter.ColumnReference(colName) & ", 'System.String'), '')"
        ' LikeLiteral is used only by the six starts-with, ends-with and contains modes. 类似 and
        ' 不类似 just double quotes, so what the user types is itself the LIKE pattern.
        Dim literal As String = Syscmd.Filter.LikeLiteral(value)
        Select Case mode
            Case FilterModeEnum.等于
                Return text & " = '" & value.Replace("'", "''") & "'"
            Case FilterModeEnum.不等于
                Return text & " <> '" & value.Replace("'", "''") & "'"
            Case FilterModeEnum.开头是
                ' For 开头是 with ab, this gives text LIKE followed by the literal form of ab and a
                ' trailing *.
                Return text & " LIKE '" & literal & "*'"
            Case FilterModeEnum.开头不是
                Return text & " NOT LIKE '" & literal & "*'"
            Case FilterModeEnum.结尾是
                Return text & " LIKE '*" & literal & "'"
            Case FilterModeEnum.结尾不是
                Return text & " NOT LIKE '*" & literal & "'"
            Case FilterModeEnum.包含
                Return text & " LIKE '*" & literal & "*'"
            Case FilterModeEnum.不包含
                Return text & " NOT LIKE '*" & literal & "*'"
            Case FilterModeEnum.类似
                Return text & " LIKE '" & value.Replace("'", "''") & "'"
            ' Covers 不类似 and any other value of the enum.
            Case Else
                Return text & " NOT LIKE '" & value.Replace("'", "''") & "'"
        End Select
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' Closes with OK only when ApplyFilter returns True; otherwise the dialog stays open.
        If Syscmd.Filter.ApplyFilter(_Table, BuildFilter(_Col.Name, _FilterMode, TextBox1.Text)) Then
            DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
