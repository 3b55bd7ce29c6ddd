Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' 属性表中选择文件夹的编辑器，值为所选文件夹的路径。
''' </summary>
Public Class FolderSelector
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' CStr turns a Nothing value into an empty string, so the dialog then opens without a
        ' preselected folder; otherwise it starts at the current path.
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = CStr(value)
            ' The dialog is shown directly instead of through the designer's editor service, so
            ' the provider is never consulted.
            If dlg.ShowDialog = DialogResult.OK Then
                Return dlg.SelectedPath
            End If
        End Using
        Return value
    End Function
End Class
