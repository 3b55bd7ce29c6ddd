Option Compare Text

''' <summary>
''' 全局变量：按名称（不分大小写）保存任意值，代码中写作 Vars("名称")
''' </summary>
Partial Public Class VarsCollection

    ''' <summary>
    ''' Keys ignore case, so Vars("Total") and Vars("TOTAL") read and write the same entry.
    ''' </summary>
    Private _vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' 名为name的全局变量，没有赋过值时为Nothing；赋值后执行项目的GlobalVariableChanged代码
    ''' </summary>
    Default Public Property Item(ByVal name As String) As Object
        Get
            Dim value As Object = Nothing
            ' For an unknown name, TryGetValue leaves value as Nothing, so reading never throws.
            _vars.TryGetValue(name, value)
            Return value
        End Get
        Set(ByVal value As Object)
            _vars(name) = value
            ' The change code runs after the value is stored and on every assignment, even when
            ' the new value equals the old one.
            EventCode.Raise("GlobalVariableChanged", EventArgs.Empty)
        End Set
    End Property

End Class

''' <summary>
''' 计时器：代码中建立的计时器按名称（不分大小写）保存在 MyTimers 中，每个计时器在Tick中执行代码给它的处理
''' </summary>
Partial Public Class TimerCollection
    Inherits Dictionary(Of String, System.Windows.Forms.Timer)

    Public Sub New()
        ' Timer names ignore case in the same way variable names do.
        MyBase.New(StringComparer.OrdinalIgnoreCase)
    End Sub

End Class
