Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' 在 frmEditMemo 中编辑多行文本（标签文本、初始值、查询语句等）。
''' </summary>
Public Class TextEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' Modal style makes the property grid show a button that opens EditValue's dialog, instead of
    ''' an inline drop-down.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' Button1 确定，Button2 取消；取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' Without the editor service, no dialog can be shown and the incoming value is handed back
        ' untouched.
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        If edSvc Is Nothing Then Return value
        Using frm As New frmEditMemo
            ' Setting DialogResult on the two buttons lets a click close the dialog with OK or
            ' Cancel, with no click handlers needed.
            frm.Button1.DialogResult = DialogResult.OK
            frm.Button2.DialogResult = DialogResult.Cancel
            ' CStr of Nothing gives an empty string, so a property that has no text yet opens with
            ' an empty box.
            frm.TextBox1.Text = CStr(value)
            If edSvc.ShowDialog(frm) = DialogResult.OK Then
                Return frm.TextBox1.Text
            End If
        End Using
        Return value
    End Function
End Class
