Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Property-grid type editor holding the editor service and a frmEditMemo, in which the
''' |-separated list items are edited one per line.
''' </summary>
Friend Class CombolistEditor
    Inherits UITypeEditor
    Private edSvc As IWindowsFormsEditorService
    Private CLE As frmEditMemo

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 例如 博士|硕士|本科 显示为三行；空行被略去。Button1 确定，Button2 取消；取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        edSvc = provider.GetService(GetType(IWindowsFormsEditorService))
        If edSvc Is Nothing Then Return value
        CLE = New frmEditMemo
        CLE.Button1.DialogResult = DialogResult.OK
        CLE.Button2.DialogResult = DialogResult.Cancel
        CLE.TextBox1.Lines = CStr(value & "").Split("|"c)
        If edSvc.ShowDialog(CLE) = DialogResult.OK Then
            value = String.Join("|", CLE.TextBox1.Lines.Where(Function(s) s.Trim <> "").ToArray)
        End If
        CLE.Dispose()
        Return value
    End Function
End Class
