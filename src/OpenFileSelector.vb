Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' 属性表中选择要打开的文件的编辑器；筛选字符串来自属性上的 FileFilter 特性。
''' </summary>
Public Class OpenFileSelector
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Using dlg As FileDialog = CreateDialog()
            ' Without a FileFilter attribute on the property, the dialog keeps its default filter.
            Dim ff As FileFilterAttribute = context.PropertyDescriptor.Attributes(GetType(FileFilterAttribute))
            If ff IsNot Nothing Then dlg.Filter = ff.Filter
            ' The current value preselects that file in the dialog.
            dlg.FileName = CStr(value)
            If dlg.ShowDialog = DialogResult.OK Then
                ' Returns the full path, unlike ImageSelector, which keeps only the file name.
                Return dlg.FileName
            End If
        End Using
        Return value
    End Function

    ''' <summary>
    ''' A derived editor can override this to supply another FileDialog, such as a SaveFileDialog,
    ''' with the same filter and cancel handling.
    ''' </summary>
    Protected Overridable Function CreateDialog() As FileDialog
        Return New OpenFileDialog
    End Function
End Class
