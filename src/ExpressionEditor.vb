Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' 在 frmExpressionEditor 中编写过滤条件，列取自属性表中 DataSource（数据表）所指的数据表。
''' </summary>
Public Class ExpressionEditor
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' Without the Windows Forms editor service, no dialog is shown and the value comes back
        ' unchanged.
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        If edSvc Is Nothing Then Return value
        ' The column list depends on the same object's DataSource property, and appending an empty
        ' string turns a Nothing value into an empty lookup key.
        Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(context.Instance)("DataSource")
        Dim dt As DataTable = GlobalProperties.DataTables(pd.GetValue(context.Instance) & "")
        ' When the lookup yields no table, the editor does not open and the current expression is
        ' kept.
        If dt Is Nothing Then Return value
        Using frm As New frmExpressionEditor(dt.BaseTable)
            ' CStr turns a Nothing value into an empty string, so a new filter starts from an
            ' empty text box.
            frm.txtExpression.Text = CStr(value)
            If edSvc.ShowDialog(frm) = DialogResult.OK Then
                Return frm.txtExpression.Text
            End If
        End Using
        Return value
    End Function
End Class
