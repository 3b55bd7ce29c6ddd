Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' 控件的“绑定到”：下拉列出所在表单的数据表（FormProperty.TablName）的列，选中即关闭；首项为空，表示不绑定。
''' </summary>
Public Class BindingFieldPropertyEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' DropDown style makes the grid show an arrow button and call EditValue to fill its drop-down
    ''' area.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.DropDown
    End Function

    ''' <summary>
    ''' 所在表单是在其 ListConrolProperty 中持有此属性对象的设计窗口 frmChild。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        ' Without the editor service there is nowhere to host the list, so the value comes back
        ' unchanged.
        If edSvc Is Nothing Then Return value
        Dim lst As New ListBox
        lst.BorderStyle = BorderStyle.None
        ' An empty first entry lets the user clear the binding.
        lst.Items.Add("")
        For Each f As Form In Application.OpenForms
            Dim child As frmChild = TryCast(f, frmChild)
            ' Every open frmChild whose ListConrolProperty holds the edited object adds its
            ' table's columns. If several windows hold the object, their column lists are
            ' concatenated.
            If child IsNot Nothing AndAlso child.ListConrolProperty IsNot Nothing AndAlso child.ListConrolProperty.ContainsValue(context.Instance) Then
                ' Appending "" turns a Nothing table name into an empty string before the lookup.
                lst.Items.AddRange(DataColumnSelecter.GetColumnNames(child.MyFormProperty.TablName & ""))
            End If
        Next
        ' The current value is preselected; a value that is not in the list leaves nothing
        ' selected.
        lst.SelectedItem = value
        ' A single click closes the drop-down. DropDownControl blocks until the drop-down closes,
        ' so the lines after it see the final selection.
        AddHandler lst.Click, Sub() edSvc.CloseDropDown()
        edSvc.DropDownControl(lst)
        ' If nothing is selected when the drop-down closes, the old value is kept.
        If lst.SelectedItem IsNot Nothing Then value = lst.SelectedItem
        lst.Dispose()
        Return value
    End Function
End Class
