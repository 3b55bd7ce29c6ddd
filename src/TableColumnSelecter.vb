Option Compare Text
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' 表格控件的“显示列”：在 frmColumnsSelector 中勾选绑定表（RelationTable）的列。值为列名与列宽交替、
''' 用“|”隔开的列表，例如 日期|90|产品|120；已有的列保留原列宽，新选的列取表中该列的当前宽度。
''' </summary>
Public Class TableColumnSelecter
    Inherits UITypeEditor

    Public Overrides Function GetEditStyle(ByVal context As ITypeDescriptorContext) As UITypeEditorEditStyle
        ' Modal makes the property grid show an ellipsis button, which opens the dialog through
        ' EditValue.
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        Dim edSvc As IWindowsFormsEditorService = provider.GetService(GetType(IWindowsFormsEditorService))
        If edSvc Is Nothing Then Return value
        ' context.Instance must be a TableGridProperty. & "" turns a Nothing RelationTable into an
        ' empty name, and when no table is found the value is returned unchanged.
        Dim tb As Table = GlobalProperties.Tables(CType(context.Instance, TableGridProperty).RelationTable & "")
        If tb Is Nothing Then Return value
        Dim pairs() As String = CStr(value & "").Split("|"c)
        Dim widths As New Dictionary(Of String, String)
        ' Items are read two at a time, so a trailing name with no width is dropped. An empty
        ' value splits into one empty item, and the loop does not run.
        For i As Integer = 0 To pairs.Length - 2 Step 2
            widths(pairs(i)) = pairs(i + 1)
        Next
        Using frm As New frmColumnsSelector(tb)
            ' Only the names go to the dialog. The widths stay in the dictionary, so columns that
            ' remain checked keep them.
            frm.Cols = String.Join("|", widths.Keys.ToArray)
            If edSvc.ShowDialog(frm) = DialogResult.OK Then
                Dim result As New List(Of String)
                For Each name As String In frm.Cols.Split("|"c)
                    If name = "" Then Continue For
                    result.Add(name)
                    result.Add(If(widths.ContainsKey(name), widths(name), CStr(tb.Columns(name).Width)))
                Next
                Return String.Join("|", result.ToArray)
            End If
        End Using
        Return value
    End Function
End Class
