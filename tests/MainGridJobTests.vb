Imports System.IO
Imports System.Net
Imports Evvivia

<Collection("GlobalProperties")>
Public Class MainGridJobTests

    ''' <summary>
    ''' Opens a project whose 在线升级路径 is url (通过互联网升级 on by default), published on published; returns the text of
    ''' the message box shown within wait seconds, or Nothing.
    ''' </summary>
    Private Shared Function OpenWithUpdatePath(ByVal url As String, ByVal published As String, ByVal wait As Integer) As String
        Dim ds As New System.Data.DataSet("Project")
        ds.Tables.Add("订单").Columns.Add("产品", GetType(String))
        Dim settings = ds.Tables.Add("DYNA_ProjectSettings")
        settings.Columns.Add("Name", GetType(String))
        settings.Columns.Add("Value", GetType(String))
        settings.Rows.Add("UpdatePath", url)
        ds.ExtendedProperties("PublishDate") = published
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Dim message As String = Nothing
        Try
            Using closer As New Timer With {.Interval = 100}
                AddHandler closer.Tick, Sub()
                                            Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not TypeOf f Is MainForm)
                                            If box Is Nothing Then Return
                                            message = MainWindowTests.MessageText(box)
                                            box.Close()
                                        End Sub
                closer.Start()
                Using form = MainWindowTests.OpenMainForm(path)
                    Dim until = Date.Now.AddSeconds(wait)
                    Do While message Is Nothing AndAlso Date.Now < until
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    Loop
                End Using
            End Using
        Finally
            File.Delete(path)
        End Try
        Return message
    End Function

    <Fact>
    Public Sub OpeningAProjectChecksItsUpdatePathAndReportsOnlyANewerFile()
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim url = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port & "/update.zip"
        probe.Stop()
        Using listener As New HttpListener()
            listener.Prefixes.Add(url.Replace("update.zip", ""))
            listener.Start()
            Dim served = Threading.Tasks.Task.Run(Sub()
                                                      For i = 1 To 2
                                                          Dim ctx = listener.GetContext()
                                                          ctx.Response.Headers.Add("Last-Modified", New Date(2026, 6, 1, 0, 0, 0, DateTimeKind.Utc).ToString("R"))
                                                          ctx.Response.Close()
                                                      Next
                                                  End Sub)
            Dim newer = OpenWithUpdatePath(url, "2026-01-01T00:00:00", 10)
            Assert.True(newer IsNot Nothing AndAlso newer.Contains("发现新版本：" & url), "no 发现新版本 message box within 10 s")
            Assert.Null(OpenWithUpdatePath(url, "2026-12-01T00:00:00", 1))
            Assert.True(served.Wait(5000), "the update file was not asked for on each opening")
        End Using
    End Sub
End Class
