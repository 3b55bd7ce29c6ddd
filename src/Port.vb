' Serial port that passes each DataReceived event to the project's "DataReceived" event code, with
' itself wrapped in DataReceivedEventArgs.
Option Compare Text

Public Class Port
    Inherits System.IO.Ports.SerialPort

#Region "变量"

    Private _encoding As System.Text.Encoding

#End Region

    ''' <summary>
    ''' 收到数据时在主窗口的线程上执行项目的DataReceived代码
    ''' </summary>
    Private Sub Port_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles Me.DataReceived
        Dim form As MainForm = MainForm.Instance
        ' SerialPort raises this event on a worker thread, so when the main form's handle exists
        ' the call is queued to the UI thread with BeginInvoke and this handler returns at once;
        ' otherwise the event code runs here on the worker thread.
        If form IsNot Nothing AndAlso form.IsHandleCreated Then
            form.BeginInvoke(New MethodInvoker(Sub() EventCode.Raise("DataReceived", New DataReceivedEventArgs(Me))))
        Else
            EventCode.Raise("DataReceived", New DataReceivedEventArgs(Me))
        End If
    End Sub

End Class
