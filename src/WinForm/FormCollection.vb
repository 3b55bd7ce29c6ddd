Option Compare Text

''' <summary>
''' 项目的窗口（GlobalProperties.Forms）: 每个窗口设计一个 WinForm.Form, 按名称取得
''' </summary>
Public Class FormCollection
    Implements IEnumerable(Of WinForm.Form)

    ''' <summary>
    ''' Forms are cached by name without regard to case, and a cached form is returned again only
    ''' while it is still opened.
    ''' </summary>
    Private _forms As New Dictionary(Of String, WinForm.Form)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' 按名称取得窗口: 打开着的窗口就是它, 否则按当前的设计重新建立; 没有这个设计时为 Nothing
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String) As WinForm.Form
        Get
            Dim f As WinForm.Form = Nothing
            ' A cached form that has been closed is not reused. It is rebuilt from the current
            ' design row, so it picks up any changes made to the design since it was created.
            If _forms.TryGetValue(name, f) AndAlso f.Opened Then Return f
            ' The design is matched on its Name column without regard to case; when several rows
            ' share a name, the first row wins.
            Dim rows As DataRow() = Designs().Where(Function(r) String.Equals(CStr(r("Name")), name, StringComparison.OrdinalIgnoreCase)).ToArray
            If rows.Length = 0 Then Return Nothing
            f = New WinForm.Form(rows(0))
            ' Replaces any closed form cached under this name, so the cache holds at most one form
            ' per name.
            _forms(name) = f
            Return f
        End Get
    End Property

    ''' <summary>
    ''' 窗口的个数
    ''' </summary>
    Public ReadOnly Property Count() As Integer
        Get
            ' Counts the designs in the project, not the forms built or cached so far.
            Return Designs().Count
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of WinForm.Form) Implements IEnumerable(Of WinForm.Form).GetEnumerator
        Dim list As New List(Of WinForm.Form)
        For Each row As DataRow In Designs()
            ' Goes through Item, so opened forms are reused and every other design gets a fresh
            ' form.
            list.Add(Item(CStr(row("Name"))))
        Next
        Return list.GetEnumerator()
    End Function

    ''' <summary>
    ''' 项目中的窗口设计（没有打开项目或没有设计时为空）
    ''' </summary>
    Private Shared Function Designs() As List(Of DataRow)
        ' Without a loaded dataset or the system forms table there are no designs, and an empty
        ' list is returned instead of Nothing.
        If FriendProperties.DbDataset Is Nothing OrElse Not FriendProperties.DbDataset.Tables.Contains(ProjectFunction.SystemTablePrefix & "Forms") Then Return New List(Of DataRow)
        Return frmChild.FormsTable().Rows.Cast(Of DataRow).ToList()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class
