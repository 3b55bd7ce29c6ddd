Option Compare Text

''' <summary>
''' UITypeEditor used by FileSystemWatcherProperty.NotifyFilter. It edits the value through the
''' ControlNotifyFilter panel held in nfe.
''' </summary>
Public Class NotifyFilterEditor
    Inherits System.Drawing.Design.UITypeEditor


#Region " Component Designer generated code "

    ' IWindowsFormsEditorService用于获取WindowsFormsEditorService的引用.
    Private edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService

    Private WithEvents nfe As ControlNotifyFilter
#End Region

End Class
