Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.IO

''' <summary>
''' 属性表中选择图标或图片的编辑器。值为图片文件名；项目图片目录（ImagePath）之外的文件先复制到该目录。
''' </summary>
Public Class ImageSelector
    Inherits UITypeEditor

    ''' <summary>
    ''' Modal makes the property grid show an ellipsis button, and the grid then calls EditValue to
    ''' run the dialog.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Using dlg As New OpenFileDialog
            dlg.Filter = FriendProperties.ImageFileExtensions
            dlg.InitialDirectory = FriendProperties.ImagePath
            If dlg.ShowDialog = DialogResult.OK Then
                Dim name As String = Path.GetFileName(dlg.FileName)
                ' Under Option Compare Text this folder comparison ignores case. The trailing
                ' backslash is trimmed because GetDirectoryName returns no trailing separator. A
                ' file already in the folder is not copied, and nothing is copied when ImagePath
                ' is empty.
                If Not String.IsNullOrEmpty(FriendProperties.ImagePath) AndAlso Path.GetDirectoryName(dlg.FileName) <> FriendProperties.ImagePath.TrimEnd("\"c) Then
                    Directory.CreateDirectory(FriendProperties.ImagePath)
                    ' The copy overwrites a same-named file already in the image folder, so
                    ' picking another Logo.png replaces the existing one.
                    File.Copy(dlg.FileName, Path.Combine(FriendProperties.ImagePath, name), True)
                End If
                Return name
            End If
        End Using
        Return value
    End Function
End Class
