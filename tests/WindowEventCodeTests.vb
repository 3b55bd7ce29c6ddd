Imports Evvivia

''' <summary>
''' Event code of designed windows: the window sheet's and the controls' event slots run when the running window raises them.
''' </summary>
<Collection("GlobalProperties")>
Public Class WindowEventCodeTests

    ''' <summary>
    ''' The code is escaped so that quotes, equals signs or line breaks in it cannot break the
    ''' one-slot-per-line name=value text. Slot("TimerInterval", "20") gives "TimerInterval=20"
    ''' followed by a line feed.
    ''' </summary>
    Private Shared Function Slot(ByVal name As String, ByVal code As String) As String
        Return name & "=" & Uri.EscapeDataString(code) & vbLf
    End Function

    ''' <summary>
    ''' A project with a table 订单 and the window 订单窗口 holding Button1 and TextBox1, their sheets' events as given.
    ''' </summary>
    Private Shared Function WriteProject(ByVal click As String, ByVal valueChanged As String) As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Rows.Add("PD01")
        Dim forms = ds.Tables.Add("DYNA_Forms")
        For Each c In {"Name", "TableName", "Settings"}
            forms.Columns.Add(c, GetType(String))
        Next
        ' The window's timer is on at 20 ms. AfterLoad sets 计时 to 0, each tick adds 1, and
        ' AfterClose sets 关闭 to 是.
        forms.Rows.Add("订单窗口", "订单", Slot("TimerEnabled", "True") & Slot("TimerInterval", "20") & Slot("AfterLoad", "Vars(""计时"") = 0") &
                       Slot("TimerTick", "Vars(""计时"") = Vars(""计时"") + 1") & Slot("AfterClose", "Vars(""关闭"") = ""是"""))
        Dim controls = ds.Tables.Add("DYNA_FormControls")
        For Each c In {"Form", "Name", "Parent", "ControlType", "Bounds", "Settings"}
            controls.Columns.Add(c, GetType(String))
        Next
        ' The control type is stored as the enum's integer written as text.
        controls.Rows.Add("订单窗口", "Button1", "", CInt(ControlTypeEnum.Button).ToString, "10,10,80,25", Slot("Click", click))
        controls.Rows.Add("订单窗口", "TextBox1", "", CInt(ControlTypeEnum.TextBox).ToString, "10,40,120,21", Slot("ValueChanged", valueChanged))
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    <Fact>
    Public Sub AWindowsLoadClickValueTimerAndCloseCodeRun()
        Dim path = WriteProject("DataTables(""订单"").BaseTable.Rows(0)(""产品"") = ""已单击""", "Vars(""文字"") = Forms(""订单窗口"").Controls(""TextBox1"").Text")
        Try
            ' The project has no user tables, so it is initialized straight from the path with no
            ' logon step.
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
            Using form As New MainForm()
                form.Show()
                Dim w = GlobalProperties.Forms("订单窗口")
                w.Show()
                ' The click code writes 已单击 into the first row of the table's base data.
                CType(w.Controls("Button1"), Button).PerformClick()
                Assert.Equal("已单击", GlobalProperties.DataTables("订单").BaseTable.Rows(0)("产品"))
                ' Setting Text raises the box's value-changed code, which copies the text into
                ' Vars.
                w.Controls("TextBox1").Text = "你好"
                Assert.Equal("你好", GlobalProperties.Vars("文字"))
                ' Timer ticks arrive only while messages are pumped, so the loop pumps them until
                ' two ticks have counted, or 5 seconds have passed.
                Dim until = Date.Now.AddSeconds(5)
                Do While CInt(GlobalProperties.Vars("计时")) < 2 AndAlso Date.Now < until
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                Loop
                Assert.True(CInt(GlobalProperties.Vars("计时")) >= 2)
                w.Close()
                ' The close code has already run by the time Close returns, so 关闭 is checked right
                ' away.
                Assert.Equal("是", GlobalProperties.Vars("关闭"))
            End Using
        Finally
            IO.File.Delete(path)
        End Try
    End Sub
End Class
