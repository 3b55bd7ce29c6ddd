Option Compare Text
Imports System.ComponentModel
Imports System.Reflection

Partial Module EventCode

    '窗口设计中的事件代码以 "窗口:窗口名.控件名" 为键记在各表的事件中（窗口自身的控件名为空）
    Private Const FormKeyPrefix As String = "窗口:"

    ''' <summary>
    ''' 窗口设计（DYNA_Forms、DYNA_FormControls）中窗口和各控件属性表里有代码的事件
    ''' </summary>
    Private Function FormSlots(ByVal count As Integer) As List(Of CodeSlot)
        Dim slots As New List(Of CodeSlot)
        ' Without the forms system table, no form code is collected.
        If Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "Forms") Then Return slots
        For Each row As DataRow In frmChild.FormsTable().Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            Dim formName As String = CStr(row("Name"))
            ' The form itself uses an empty control name. Its FormProperty sheet decides which
            ' settings are events.
            AddFormSlots(slots, count, formName, "", New FormProperty, row("Settings"))
            ' Checked per form; without the controls table only the form-level events are
            ' collected.
            If Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "FormControls") Then Continue For
            ' Single quotes in the form name are doubled so that the Select filter expression
            ' stays valid.
            For Each r As DataRow In frmChild.ControlsTable().Select("Form = '" & formName.Replace("'", "''") & "'")
                ' The sheet created for the control type decides which of its settings are events.
                AddFormSlots(slots, count, formName, CStr(r("Name")), FormFunctions.CreateSheet(CType(CInt(r("ControlType")), ControlTypeEnum)), r("Settings"))
            Next
        Next
        Return slots
    End Function

    ''' <summary>
    ''' 属性表 sheet 的设置（每行 "名称=值"）中有代码的事件，各为类 "Window序号" 的一个方法
    ''' </summary>
    Private Sub AddFormSlots(ByVal slots As List(Of CodeSlot), ByVal count As Integer, ByVal formName As String, ByVal controlName As String, ByVal sheet As Object, ByVal settings As Object)
        ' count is the number of slots collected before the forms, so class names continue the
        ' numbering of the whole source. With 12 earlier slots and 3 form slots already added,
        ' this call uses "Window15". A call that adds no slots leaves no class behind, so a reused
        ' number is harmless.
        Dim className As String = "Window" & (count + slots.Count)
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(sheet)
        ' Settings are LF-separated "name=value" lines. A non-text value, such as DBNull, yields
        ' no lines.
        For Each line As String In If(TypeOf settings Is String, CStr(settings), "").Split(New Char() {Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = line.IndexOf("="c)
            ' A line without "=" looks up the empty name, finds no property and is skipped.
            Dim pd As PropertyDescriptor = props(line.Substring(0, Math.Max(i, 0)))
            If pd Is Nothing OrElse pd.PropertyType IsNot GetType(EventString) Then Continue For
            ' Values are URI-escaped, so the code can hold newlines and "=" signs.
            Dim code As String = Uri.UnescapeDataString(line.Substring(i + 1))
            If code.Trim = "" Then Continue For
            ' The TableName key is "窗口:Form.Control", or "窗口:Form." for the form itself. Compile
            ' files the method under that key plus "|" plus the event name, which FormMethod and
            ' FormEventNames then look up.
            slots.Add(New CodeSlot With {.Name = formName & "." & If(controlName = "", "", controlName & ".") & pd.Name, .TableName = FormKeyPrefix & formName & "." & controlName,
                .ClassName = className, .MethodName = pd.Name, .Code = code, .Header = "Public Shared Sub " & pd.Name & "(ByVal e As Global." & FormArgsType(pd.Name).FullName & ")", .Footer = "End Sub"})
        Next
    End Sub

    ''' <summary>
    ''' 窗口和控件的事件代码所得参数的类型
    ''' </summary>
    Private Function FormArgsType(ByVal eventName As String) As Type
        ' The chosen type becomes the parameter type of the generated method, so it must match the
        ' args the form runtime passes. Events not listed get EventArgs.
        Select Case eventName
            Case "KeyDown", "KeyUp" : Return GetType(ControlKeyEventArgs)
            Case "MouseDown", "MouseUp", "MouseMove" : Return GetType(ControlMouseEventArgs)
            Case "KeyPress" : Return GetType(KeyPressEventArgs)
            Case "Validating", "BeforeClose" : Return GetType(CancelEventArgs)
        End Select
        Return GetType(EventArgs)
    End Function

    ''' <summary>
    ''' 窗口 formName 中控件 controlName（窗口自身时为空）的事件 eventName 编译好的代码，没有时为Nothing
    ''' </summary>
    Friend Function FormMethod(ByVal formName As String, ByVal controlName As String, ByVal eventName As String) As MethodInfo
        ' Example: form "F1", the form itself, event "Load" gives the key "窗口:F1.|Load".
        Return TableMethod(FormKeyPrefix & formName & "." & controlName, eventName)
    End Function

    ''' <summary>
    ''' 窗口 formName 中控件 controlName 的事件和窗口的全局事件中有代码的事件名
    ''' </summary>
    Friend Function FormEventNames(ByVal formName As String, ByVal controlName As String) As List(Of String)
        ' The trailing "|" keeps the prefix for control "B1" from matching the keys of control
        ' "B10".
        Dim keys As String() = {FormKeyPrefix & formName & "." & controlName & "|", FormKeyPrefix & formName & ".|"}
        ' The event name is the text after the last "|". Distinct merges an event that has code on
        ' both the control and the form.
        Return _tableMethods.Keys.Where(Function(k) keys.Any(Function(p) k.StartsWith(p, StringComparison.OrdinalIgnoreCase))).Select(Function(k) k.Substring(k.LastIndexOf("|"c) + 1)).Distinct.ToList
    End Function
End Module
