Option Compare Text
Imports C1.Win
Imports C1.Win.C1Input
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
''' <summary>
''' 数据表属性设置窗体
''' </summary>
Friend Class frmDataTableProperty
    ''' <summary>
    ''' 正在设置的数据表
    ''' </summary>
    Private m_DataTable As DataTable
    Private m_TableProperty As DataTableProperty
    Private m_TableName As String
    Private m_DisplayName As String
    Private m_IsLoading As Boolean
    Private m_PropertyChanged As Boolean
    Private m_Applied As Boolean


    ''' <summary>
    ''' Any change to the auto-set name option rebuilds through SetCodeModel.
    ''' </summary>
    Private Sub AutoSetNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        SetCodeModel()
    End Sub

    ''' <summary>
    ''' Refresh repaints the form and its child controls right away.
    ''' </summary>
    Private Sub RefreshForm(ByVal sender As Object, ByVal e As EventArgs)
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' 在 txtCode 中写出脚本按表名取得本表的代码样例
    ''' </summary>
    Private Sub SetCodeModel()
        txtCode.Text = "Dim dt As DataTable = DataTables(""" & m_TableName & """)"
    End Sub

    ''' <summary>
    ''' Raised after a PropertyGrid has already written the value, so this only records that
    ''' something changed.
    ''' </summary>
    Private Sub ValueChanged(ByVal o As Object, ByVal a As System.Windows.Forms.PropertyValueChangedEventArgs)
        m_PropertyChanged = True
    End Sub

End Class
