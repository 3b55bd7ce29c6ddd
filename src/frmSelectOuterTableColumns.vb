Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms

''' <summary>
''' Lists one table's columns from a connection the caller owns, and builds a SELECT over the ones
''' left ticked.
''' </summary>
Friend Class frmSelectOuterTableColumns
    ''' <summary>
    ''' Belongs to the caller and is not closed here.
    ''' </summary>
    Dim ole As OleDbConnection
    ''' <summary>
    ''' Holds the table name, which OK passes to SelectString.
    ''' </summary>
    Dim path As String
    Dim img As Image
    ''' <summary>
    ''' The SQL that selects the checked columns of the table; set by OK.
    ''' </summary>
    Friend ReadOnly Property value() As String

    ''' <summary>
    ''' 列出连接中的表的各列，全部选中
    ''' </summary>
    Friend Sub New(ByVal cn As OleDbConnection, ByVal table As String)
        InitializeComponent()
        ole = cn
        path = table
        Dim cols As New System.Data.DataTable
        cols.Columns.Add("选择", GetType(Boolean))
        cols.Columns.Add("列名", GetType(String))
        ' The restriction array is catalog, schema, table, column, so only the table is fixed.
        ' Sorting by ORDINAL_POSITION keeps the table's own column order.
        For Each r As DataRow In ole.GetSchema("Columns", {Nothing, Nothing, table, Nothing}).Select("", "ORDINAL_POSITION")
            cols.Rows.Add(True, r("COLUMN_NAME"))
        Next
        C1FlexGrid1.DataSource = cols
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' Commits a checkbox edit still in progress, so the last click counts.
        C1FlexGrid1.EndEdit()
        ' Select("选择") keeps only rows whose Boolean column is True, in grid order.
        Dim names As String() = CType(C1FlexGrid1.DataSource, System.Data.DataTable).Select("选择").Select(Function(r) CStr(r("列名"))).ToArray()
        If names.Length = 0 Then
            MessageBox.Show(Me, "请选择列。", Text)
            Exit Sub
        End If
        ' _value is the backing field of the read-only value property.
        _value = ProjectFunction.SelectString(path, names)
        DialogResult = DialogResult.OK
    End Sub
End Class
