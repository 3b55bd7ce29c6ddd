Option Compare Text

''' <summary>
''' 短信收发控件（GlobalProperties.FoxSMS）：打开短信猫、发送短信，结果在项目的ConnectModemResult、SentMsgStatus代码中读取。
''' 本程序不连接任何设备，是短信猫的简单替身：打开总是不成功，短信总是发不出去，也收不到短信和来电。
''' </summary>
Partial Public Class FoxSMSControl

    ''' <summary>
    ''' Connect and Disconnect in this file only ever set this flag to False, and SendMessage reads
    ''' it.
    ''' </summary>
    Private _connected As Boolean
    Private _sent As Boolean

    ''' <summary>
    ''' 短信猫是否已打开
    ''' </summary>
    Public ReadOnly Property Connected() As Boolean
        Get
            Return _connected
        End Get
    End Property

    ''' <summary>
    ''' 最近一条短信是否已发出
    ''' </summary>
    Public ReadOnly Property Sent() As Boolean
        Get
            Return _sent
        End Get
    End Property

    ''' <summary>
    ''' 异步打开串口portName上的短信猫，之后执行ConnectModemResult
    ''' </summary>
    Public Sub Connect(ByVal portName As String)
        ' The state is reset before ConnectModemResult is scheduled, so that handler can read
        ' Connected to learn the outcome.
        _connected = False
        RaiseLater("ConnectModemResult")
    End Sub

    ''' <summary>
    ''' 关闭短信猫
    ''' </summary>
    Public Sub Disconnect()
        _connected = False
    End Sub

    ''' <summary>
    ''' 异步向号码phone发送短信message，之后执行SentMsgStatus
    ''' </summary>
    Public Sub SendMessage(ByVal phone As String, ByVal message As String)
        ' A message counts as sent only while connected, and the result is fixed before
        ' SentMsgStatus runs.
        _sent = _connected
        RaiseLater("SentMsgStatus")
    End Sub

    ''' <summary>
    ''' 等当前的事件处理完，再执行项目的事件代码eventName
    ''' </summary>
    Private Sub RaiseLater(ByVal eventName As String)
        ' Deferral needs a main form whose window handle exists; without one, the event code runs
        ' immediately inside the caller.
        Dim form As MainForm = MainForm.Instance
        If form IsNot Nothing AndAlso form.IsHandleCreated Then
            ' BeginInvoke queues the call on the form's UI thread, so the handler runs after the
            ' current event finishes, not inside Connect or SendMessage.
            form.BeginInvoke(New MethodInvoker(Sub() EventCode.Raise(eventName, EventArgs.Empty)))
        Else
            EventCode.Raise(eventName, EventArgs.Empty)
        End If
    End Sub

End Class
