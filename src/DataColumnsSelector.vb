Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' 在 frmColumnsSelector 中勾选多个列，值为用“|”隔开的列名，例如：产品|客户。
''' 数据接收列取自本列所在的表，目录树列和数据来源列取自目录树表。
''' </summary>
Public Class DataColumnsSelector
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' context.Instance 是 DataColumnProperty（DataCol）或 ColumnProperties（Column）；取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' Without an editor service, as outside a property grid, the value comes back unchanged.
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        If edSvc Is Nothing Then Return value
        Dim dc As DataCol
        If TypeOf context.Instance Is DataColumnProperty Then
            dc = CType(context.Instance, DataColumnProperty).DataCol
        Else
            dc = CType(context.Instance, ColumnProperties).Column
        End If
        ' The tree source table is the default. Only TreeReceiveCols lists the columns of the
        ' column's own table.
        Dim tableName As String = dc.TreeSourceTable
        If context.PropertyDescriptor.Name = "TreeReceiveCols" Then tableName = dc.DataTable.Name
        ' & "" turns a Nothing table name into an empty string before the lookup.
        Dim tb As Table = GlobalProperties.Tables(tableName & "")
        If tb Is Nothing Then Return value
        Using frm As New frmColumnsSelector(tb)
            ' The current value is passed in, so the columns already chosen appear checked.
            frm.Cols = CStr(value)
            If edSvc.ShowDialog(frm) = DialogResult.OK Then
                Return frm.Cols
            End If
        End Using
        ' Cancelling returns the original value, so the property keeps its value.
        Return value
    End Function
End Class
