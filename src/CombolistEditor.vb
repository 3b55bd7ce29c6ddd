Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Property-grid type editor holding the editor service and a ComboListForm.
''' </summary>
Friend Class CombolistEditor
    Inherits UITypeEditor
    Private edSvc As IWindowsFormsEditorService
    Private CLE As ComboListForm
End Class
