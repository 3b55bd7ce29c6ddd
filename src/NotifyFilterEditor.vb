Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' UITypeEditor used by FileSystemWatcherProperty.NotifyFilter. It edits the value through the
''' ControlNotifyFilter panel held in nfe.
''' </summary>
Public Class NotifyFilterEditor
    Inherits System.Drawing.Design.UITypeEditor


#Region " Component Designer generated code "

    ' IWindowsFormsEditorService用于获取WindowsFormsEditorService的引用.
    Private edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService

    ''' <summary>
    ''' The panel is created on the first EditValue and reused afterwards, so the same panel appears
    ''' each time the drop-down opens.
    ''' </summary>
    Private WithEvents nfe As ControlNotifyFilter
#End Region

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' DropDown makes the property grid show an arrow and host the panel through EditValue.
        Return UITypeEditorEditStyle.DropDown
    End Function

    ''' <summary>
    ''' CheckBox1 到 CheckBox8 依次对应下面的 NotifyFilters 值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        edSvc = provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService))
        ' Without the editor service the incoming value is returned unchanged.
        If edSvc Is Nothing Then Return value
        If nfe Is Nothing Then nfe = New ControlNotifyFilter
        Dim flags() As IO.NotifyFilters = {IO.NotifyFilters.FileName, IO.NotifyFilters.DirectoryName, IO.NotifyFilters.Attributes, IO.NotifyFilters.Size, IO.NotifyFilters.LastWrite, IO.NotifyFilters.LastAccess, IO.NotifyFilters.CreationTime, IO.NotifyFilters.Security}
        Dim boxes() As CheckBox = {nfe.CheckBox1, nfe.CheckBox2, nfe.CheckBox3, nfe.CheckBox4, nfe.CheckBox5, nfe.CheckBox6, nfe.CheckBox7, nfe.CheckBox8}
        Dim current As IO.NotifyFilters = CType(value, IO.NotifyFilters)
        For i As Integer = 0 To flags.Length - 1
            ' A box is checked only when every bit of its flag is set in the current value.
            boxes(i).Checked = (current And flags(i)) = flags(i)
        Next
        ' DropDownControl blocks until the drop-down closes, so the boxes are read only after the
        ' user finishes.
        edSvc.DropDownControl(nfe)
        ' The result is rebuilt from the boxes alone. For example, checking the first and fourth
        ' boxes returns FileName Or Size.
        Dim result As IO.NotifyFilters = 0
        For i As Integer = 0 To flags.Length - 1
            If boxes(i).Checked Then result = result Or flags(i)
        Next
        Return result
    End Function

End Class
