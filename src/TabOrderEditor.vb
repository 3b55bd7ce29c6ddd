Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design

''' <summary>
''' 编辑容器的 Tab 键顺序：打开时让容器进入设置 Tab 键顺序的状态。
''' </summary>
Public Class TabOrderEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' Modal makes the property grid offer an ellipsis button that calls EditValue.
    ''' </summary>
    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        ' No dialog is shown. An edited object that implements InterfaceTabindexHandler is
        ' switched into tab-order mode; any other object is ignored. The value always comes back
        ' unchanged.
        Dim handler As InterfaceTabindexHandler = TryCast(context.Instance, InterfaceTabindexHandler)
        If handler IsNot Nothing Then handler.StartSetTabOrder()
        Return value
    End Function
End Class
