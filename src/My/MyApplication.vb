Option Compare Text

Namespace My
    ''' <summary>
    ''' 程序启动：保存命令行参数并创建主窗口。
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            ' Arguments are stored before the main form is created, so MainForm_Load can read
            ' OpenFileArgs.
            GlobalProperties.Initialize(CommandLineArgs)
            Me.MainForm = Global.Evvivia.My.Forms.MainForm
        End Sub
    End Class
End Namespace
