''' <summary>
''' This is the code half of the form; its controls, zk included, are declared in the designer file.
''' 采集指纹：info 显示指纹仪报告的状态，取得指纹后以 OK 关闭；关闭窗口即结束采集。
''' </summary>
Public Class frmGetFinger

    ''' <summary>
    ''' 取得的指纹特征，没有取得时为 Nothing。
    ''' </summary>
    Friend Template As String

    Private Sub frmGetFinger_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If zk.InitEngine() = 0 Then
            zk.BeginCapture()
            info.Text = "请在指纹仪上按压手指"
        Else
            info.Text = "无法连接指纹仪"
        End If
    End Sub

    Private Sub zk_OnCapture(ByVal sender As Object, ByVal e As AxZKFPEngXControl.IZKFPEngXEvents_OnCaptureEvent) Handles zk.OnCapture
        EventCode.Raise("FingerCapture", EventArgs.Empty)
        If Not e.actionResult Then
            info.Text = "指纹不清晰，请重新按压"
            Return
        End If
        Template = zk.GetTemplateAsString()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub frmGetFinger_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        zk.CancelCapture()
    End Sub
End Class
