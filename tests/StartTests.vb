Imports System.IO
Imports System.Net
Imports Evvivia

''' <summary>
''' Tests in one xUnit collection run one at a time, which keeps these tests from racing other
''' classes over GlobalProperties' shared static state.
''' </summary>
<Collection("GlobalProperties")>
Public Class StartTests

    ''' <summary>
    ''' The schema is written with the data so reading the file restores the column types; the first
    ''' table holds two rows and the second holds one.
    ''' </summary>
    Private Shared Function WriteProject() As String
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Columns.Add("数量", GetType(Integer))
        orders.Rows.Add("PD01", 3)
        orders.Rows.Add("PD02", 5)
        Dim goods = ds.Tables.Add("产品")
        goods.Columns.Add("名称", GetType(String))
        goods.Rows.Add("PD01")
        ' A Guid name gives each run its own temp file, so parallel or repeated runs never share a
        ' path.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    <Fact>
    Public Sub OpeningAProjectFileShowsEachTableAndTracksTheSelectedPage()
        Dim path = WriteProject()
        ' The single argument is taken as the project file, as the ProjectFile assertion shows.
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)({path}))
        Dim changed As New List(Of Table)
        ' The handler is kept in a variable so RemoveHandler receives the same delegate; a lambda
        ' written again in Finally would be a different delegate and would not detach.
        Dim handler As GlobalProperties.CurrentTableChangedEventHandler = Sub(t) changed.Add(t)
        AddHandler GlobalProperties.CurrentTableChanged, handler
        Try
            Using form As New MainForm()
                form.Show()
                Assert.Equal(path, GlobalProperties.ProjectFile)
                Assert.Equal(2, GlobalProperties.DataTables.Count)
                Assert.Equal(2, GlobalProperties.Tables.Count)
                Assert.Equal(2, form.tabControl1.TabPages.Count)
                ' The first table in the file becomes MainTable and is also the CurrentTable at
                ' start.
                Assert.Same(GlobalProperties.Tables("订单"), GlobalProperties.MainTable)
                Assert.Same(GlobalProperties.MainTable, GlobalProperties.CurrentTable)
                ' RowCount includes the new-row placeholder when AllowUserToAddRows is on, so it
                ' is subtracted to count the two data rows.
                Assert.Equal(2, form.Grid.RowCount - If(form.Grid.AllowUserToAddRows, 1, 0))
                Assert.True(GlobalProperties.SystemReady)

                ' The list is cleared so only the page switch is counted, and exactly one change
                ' event must follow it.
                changed.Clear()
                form.tabControl1.SelectedIndex = 1
                Assert.Same(GlobalProperties.Tables("产品"), GlobalProperties.CurrentTable)
                Assert.Equal(1, changed.Count)
            End Using
        Finally
            RemoveHandler GlobalProperties.CurrentTableChanged, handler
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub CreateProjectWritesAFileThatOpensAndFailsWhereItCannotWrite()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        Try
            Assert.True(ProjectFunction.CreateProject(path))
            Dim ds As New System.Data.DataSet()
            ds.ReadXml(path, System.Data.XmlReadMode.ReadSchema)
            Assert.Equal("Project", ds.DataSetName)
        Finally
            File.Delete(path)
        End Try
        ' The folder named by a fresh Guid does not exist, so the file cannot be written and
        ' CreateProject returns False instead of throwing.
        Assert.False(ProjectFunction.CreateProject(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"), "x.xml")))
    End Sub

    <Fact>
    Public Sub CheckUpdateReportsAnUpdateFileNewerThanThePublishDate()
        ' Random.Next excludes its upper bound, so the port falls in 20000 to 59999; a port
        ' already in use makes Start throw.
        Dim port = New Random().Next(20000, 60000)
        Dim prefix = "http://127.0.0.1:" & port & "/"
        Using listener As New HttpListener()
            listener.Prefixes.Add(prefix)
            listener.Start()
            ' The server answers exactly two requests, one per CheckUpdate call, each an empty
            ' reply whose only meaningful part is a fixed Last-Modified header in RFC 1123 form.
            Dim served = Threading.Tasks.Task.Run(
                Sub()
                    For i = 1 To 2
                        Dim ctx = listener.GetContext()
                        ctx.Response.Headers.Add("Last-Modified", New Date(2026, 6, 1, 0, 0, 0, DateTimeKind.Utc).ToString("R"))
                        ctx.Response.Close()
                    Next
                End Sub)
            GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
            Using form As New MainForm()
                form.Show()
                form._UpdatePath = prefix & "update.zip"
                SharedState._projectSettings = New ProjectSettings()
                ' A publish date before the served Last-Modified makes CheckUpdate report an
                ' update, and one after it does not.
                SharedState._projectSettings.PublishDate = New Date(2026, 1, 1)
                Assert.True(form.CheckUpdate())
                SharedState._projectSettings.PublishDate = New Date(2026, 12, 1)
                Assert.False(form.CheckUpdate())
            End Using
            ' The wait is bounded so a request that never came cannot hang the test; the listener
            ' is disposed afterwards.
            served.Wait(5000)
        End Using
    End Sub

    <Fact>
    Public Sub KeyAndClickInputUpdatesTheLastInputTime()
        GlobalProperties.Initialize(New ObjectModel.ReadOnlyCollection(Of String)(New String() {}))
        Using form As New MainForm()
            form.Show()
            ' &H201 is WM_LBUTTONDOWN, a click, passed through the application's message filters
            ' as the message loop would.
            Dim m = Message.Create(form.Handle, &H201, IntPtr.Zero, IntPtr.Zero)
            Application.FilterMessage(m)
            ' After a click, the last input time lies within one second of now.
            Assert.InRange(Environment.TickCount - GlobalProperties.LastInputTickCount, 0L, 1000L)
            form._LastKeyOrClickTickCount = 0
            ' &H200 is WM_MOUSEMOVE; with the form's field reset to 0 the global value reads 0
            ' afterwards, so it reflects that field and a mouse move does not count as input.
            m = Message.Create(form.Handle, &H200, IntPtr.Zero, IntPtr.Zero)
            Application.FilterMessage(m)
            Assert.Equal(0L, GlobalProperties.LastInputTickCount)
        End Using
    End Sub
End Class
