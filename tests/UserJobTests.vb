Imports System.IO
Imports Evvivia

''' <summary>
''' Users and logon: the users screen from the 项目 tab, logon at start, fingerprint capture, and the
''' password, name and group rules. Modal screens are driven from a timer, one step a tick.
''' </summary>
<Collection("GlobalProperties")>
Public Class UserJobTests

    ''' <summary>
    ''' Steps run on the newest open window other than the main window, each once that window is of
    ''' the step's kind; a window that no step expects for 10 seconds is closed so the test ends.
    ''' </summary>
    Private Class Driver
        ''' <summary>
        ''' Each entry pairs a test on the window now on top with the action to run on it. Only the
        ''' head of the queue is ever tested, so steps run strictly in the order they were queued,
        ''' and the order must match the order in which the windows appear.
        ''' </summary>
        Private ReadOnly _steps As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
        Public ReadOnly Messages As New List(Of String)

        ''' <summary>
        ''' The step matches any window whose type is T or derives from T. The action receives the
        ''' window already cast to T.
        ''' </summary>
        Public Sub [On](Of T As Form)(ByVal act As Action(Of T))
            _steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T))))
        End Sub

        ''' <summary>A message box: its text is kept and it is closed.</summary>
        Public Sub Message()
            ' The step matches any window whose type comes from an assembly other than MainForm's.
            ' Every screen of the program itself is therefore skipped, and a framework message box
            ' qualifies.
            _steps.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
                Function(f) f.GetType().Assembly IsNot GetType(MainForm).Assembly,
                Sub(f)
                    ' Texts are appended in the order the boxes appear, so tests read them back by
                    ' index.
                    Messages.Add(MainWindowTests.MessageText(f))
                    f.Close()
                End Sub))
        End Sub

        ''' <summary>
        ''' The timer raises Tick only while a message loop is running. Ticks therefore arrive while
        ''' start is inside the modal loop of a window it opened, and each tick runs at most one
        ''' step.
        ''' </summary>
        Public Sub Run(ByVal start As Action)
            ' This counts consecutive ticks on which a window was on top but the head step did not
            ' match. 100 ticks of 100 ms give the 10 seconds in the summary.
            Dim idle = 0
            Using t As New Timer With {.Interval = 100}
                AddHandler t.Tick, Sub()
                                       ' The newest open window other than the main window is
                                       ' taken. When only the main window is open, the tick does
                                       ' nothing and idle is not counted.
                                       Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) Not TypeOf f Is MainForm)
                                       If top Is Nothing Then Return
                                       If _steps.Count > 0 AndAlso _steps.Peek().Key(top) Then
                                           idle = 0
                                           Dim act = _steps.Dequeue().Value
                                           ' The step is dequeued before its action runs, and
                                           ' BeginInvoke defers the action until the tick handler
                                           ' returns. If the action's click opens another modal
                                           ' window, its loop keeps pumping, and the next tick can
                                           ' match the next step on that window.
                                           top.BeginInvoke(Sub() act(top))
                                       Else
                                           idle += 1
                                           ' More than 100 idle ticks, about 10 seconds, close the
                                           ' top window so start can return. Any steps left then
                                           ' fail the assertion below. Idle is not reset by this
                                           ' close, so each later unmatched window is closed on
                                           ' its own tick.
                                           If idle > 100 Then top.Close()
                                       End If
                                   End Sub
                t.Start()
                start()
                t.Stop()
            End Using
            ' Every queued step must have found its window. A leftover step means its window never
            ' came up before start returned.
            Assert.Empty(_steps)
        End Sub
    End Class

    ''' <summary>
    ''' A project with the table 订单 and, when given as name/password/group/roles(/finger/type), its users.
    ''' </summary>
    Private Shared Function WriteProject(ByVal ParamArray users()() As String) As String
        ' The table 订单 always has one row, PD01, whether or not users are given.
        Dim ds As New System.Data.DataSet("Project")
        Dim orders = ds.Tables.Add("订单")
        orders.Columns.Add("产品", GetType(String))
        orders.Rows.Add("PD01")
        ' With no users, no DYNA_Users, DYNA_UserGroups or DYNA_UserRoles table is written at all.
        ' The first test opens such a project with no logon step.
        If users.Length > 0 Then
            Dim ut = ds.Tables.Add("DYNA_Users")
            ' The columns are created without a type, which makes them string columns. A user
            ' given as four values fills only the first four, leaving 指纹 as DBNull, which the
            ' fingerprint test relies on.
            For Each c In {"用户名", "密码", "分组", "角色", "指纹"}
                ut.Columns.Add(c)
            Next
            For Each u In users
                ut.Rows.Add(u)
            Next
            ds.Tables.Add("DYNA_UserGroups").Columns.Add("名称")
            ds.Tables.Add("DYNA_UserRoles").Columns.Add("名称")
            For Each u In users
                ' Groups come from each user's third value, and each distinct name is added once.
                If Not ds.Tables("DYNA_UserGroups").Select("名称='" & u(2) & "'").Any() Then ds.Tables("DYNA_UserGroups").Rows.Add(u(2))
                ' Roles come from the fourth value split on commas. Users "录入,审核" and "审核" give
                ' the two roles 录入 and 审核, each added once.
                For Each r In u(3).Split(","c)
                    If Not ds.Tables("DYNA_UserRoles").Select("名称='" & r & "'").Any() Then ds.Tables("DYNA_UserRoles").Rows.Add(r)
                Next
            Next
        End If
        ' A fresh GUID name gives each test its own temporary file. Each test deletes the file in
        ' its Finally block.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' The schema is written with the data so that reading it back with ReadSchema, as the
        ' first test does, restores the same tables and columns.
        ds.WriteXml(path, System.Data.XmlWriteMode.WriteSchema)
        Return path
    End Function

    ''' <summary>
    ''' This queues a single step for the logon window, which types the user and password and
    ''' confirms.
    ''' </summary>
    Private Shared Sub LogOn(ByVal d As Driver, ByVal user As String, ByVal password As String)
        d.On(Of frmLogon)(Sub(f)
                              f.lstUsers.Text = user
                              f.txtPassWord.Text = password
                              f.btnOK.PerformClick()
                          End Sub)
    End Sub

    ''' <summary>
    ''' The first cell of each row is compared with the text. If several rows match, the last one
    ''' becomes current; if none does, the current cell is left alone. The tests also use it after
    ''' btnGroup or Button2 to pick a group or role by name.
    ''' </summary>
    Private Shared Sub SelectRow(ByVal f As frmUsers, ByVal text As String)
        For Each r As DataGridViewRow In f.lstUsers.Rows
            If CStr(r.Cells(0).Value) = text Then f.lstUsers.CurrentCell = r.Cells(0)
        Next
    End Sub

    ''' <summary>A click on the row header of row index, as the mouse gives it.</summary>
    Private Shared Sub ClickRowHeader(ByVal f As frmUsers, ByVal index As Integer)
        ' Column index -1 asks for the row header's rectangle. The point 5 pixels in from its left
        ' edge, at half its height, lies inside the header.
        Dim r = f.lstUsers.GetCellDisplayRectangle(-1, index, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + r.Height \ 2, 0)
        For Each m In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected members of DataGridView, so they are reached
            ' through reflection with NonPublic and Instance. Calling them in this order makes the
            ' grid handle a press and release on the header, rather than having its current cell
            ' set directly.
            GetType(DataGridView).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lstUsers, {e})
        Next
    End Sub

    ''' <summary>
    ''' This returns the users table the running program holds in memory, not the file on disk.
    ''' </summary>
    Private Shared Function Users() As System.Data.DataTable
        Return FriendProperties.DbDataset.Tables("DYNA_Users")
    End Function

    <Fact>
    Public Sub UsersAndAGroupAddedEditedAndDeletedAreKeptInTheProjectFile()
        ' The project has no users, so no logon comes up, and the user tables and group all come
        ' from the screens below.
        Dim path = WriteProject()
        Try
            Using form = MainWindowTests.OpenMainForm(path)
                Dim d As New Driver
                Dim group As String = Nothing
                ' btnGroup is clicked before btnAdd, so the add opens the group editor rather than
                ' the user editor.
                d.On(Of frmUsers)(Sub(f)
                                      f.btnGroup.PerformClick()
                                      f.btnAdd.PerformClick()
                                  End Sub)
                d.On(Of frmUserGroupAndRole)(Sub(f)
                                                 f.TextBox1.Text = "财务"
                                                 f.Button1.PerformClick()
                                             End Sub)
                ' This step runs once the group editor has closed and frmUsers is on top again.
                d.On(Of frmUsers)(Sub(f)
                                      f.Button1.PerformClick()
                                      f.btnAdd.PerformClick()
                                  End Sub)
                d.On(Of frmUserEditor)(Sub(f)
                                           f.txtName.Text = "张三"
                                           f.txtPassword1.Text = "abc"
                                           f.txtPassword2.Text = "abc"
                                           f.cmbGroups.SelectedItem = "财务"
                                           f.btnOk.PerformClick()
                                       End Sub)
                ' The second user gets only a name, with no password or group, and is deleted
                ' further down.
                d.On(Of frmUsers)(Sub(f) f.btnAdd.PerformClick())
                d.On(Of frmUserEditor)(Sub(f)
                                           f.txtName.Text = "李四"
                                           f.btnOk.PerformClick()
                                       End Sub)
                d.On(Of frmUsers)(Sub(f)
                                      SelectRow(f, "张三")
                                      f.btnEdit.PerformClick()
                                  End Sub)
                ' Reading the combo first shows that the editor loads the user's saved group. The
                ' password is then changed to xyz.
                d.On(Of frmUserEditor)(Sub(f)
                                           group = f.cmbGroups.Text
                                           f.txtPassword1.Text = "xyz"
                                           f.txtPassword2.Text = "xyz"
                                           f.btnOk.PerformClick()
                                       End Sub)
                ' Everything here is done in one action: delete 李四, switch to the groups, and open
                ' 财务 for editing. The next step renames 财务 to 会计, and the saved file must show
                ' that rename in 张三's 分组.
                d.On(Of frmUsers)(Sub(f)
                                      SelectRow(f, "李四")
                                      f.btnDelete.PerformClick()
                                      f.btnGroup.PerformClick()
                                      SelectRow(f, "财务")
                                      f.btnEdit.PerformClick()
                                  End Sub)
                d.On(Of frmUserGroupAndRole)(Sub(f)
                                                 f.TextBox1.Text = "会计"
                                                 f.Button1.PerformClick()
                                             End Sub)
                ' Button4 is the last click on every users screen in these tests. After it, start
                ' returns and Run checks that no steps remain.
                d.On(Of frmUsers)(Sub(f) f.Button4.PerformClick())
                ' Opening the users screen from the ribbon is what starts the chain of modal
                ' windows the steps above drive.
                d.Run(Sub() MainWindowTests.RibbonButton(form, "用户管理").PerformClick())
                Assert.Equal("财务", group)
                Assert.Equal({"张三"}, GlobalProperties.Users.Select(Function(u) u.Name).ToArray())
                form.Close()
            End Using
            ' The file is read only after the main form has been closed, so the changes must have
            ' been written to disk by then.
            Dim saved As New System.Data.DataSet
            saved.ReadXml(path, System.Data.XmlReadMode.ReadSchema)
            Assert.Equal(1, saved.Tables("DYNA_Users").Rows.Count)
            ' A single row holds the name 张三, the edited password xyz and the renamed group 会计.
            Assert.Equal({"张三", "xyz", "会计"}, {"用户名", "密码", "分组"}.Select(Function(c) saved.Tables("DYNA_Users").Rows(0)(c).ToString()).ToArray())
            Assert.Equal("会计", saved.Tables("DYNA_UserGroups").Rows.Cast(Of System.Data.DataRow).Single()("名称"))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub TheProjectAsksForLogonRefusesAWrongPasswordAndShowsTheTablesAfterTheRightOne()
        ' ann has an empty password.
        Dim path = WriteProject({"tom", "Secret", "财务", "录入"}, {"ann", "", "销售", "审核"})
        Try
            Dim d As New Driver
            Dim tip As String = Nothing
            Dim pages = -1
            ' "secret" differs from the stored "Secret" only in case, and the logon is refused.
            ' The hint and the tab count are read right after the click, while the logon window is
            ' still open. The LogOn step queued next matches that same window on a later tick.
            d.On(Of frmLogon)(Sub(f)
                                  f.lstUsers.Text = "tom"
                                  f.txtPassWord.Text = "secret"
                                  f.btnOK.PerformClick()
                                  tip = f.logtip.Text
                                  pages = MainForm.Instance.tabControl1.TabPages.Count
                              End Sub)
            LogOn(d, "tom", "Secret")
            Dim form As MainForm = Nothing
            ' The logon window comes up while the project is being opened, so opening has to
            ' happen inside Run for the steps to reach it.
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                Assert.Equal("密码错误，请重新输入。", tip)
                Assert.Equal(0, pages)
                ' After the right password, the single table 订单 shows as one tab page.
                Assert.Equal(1, form.tabControl1.TabPages.Count)
                Assert.Equal("tom", GlobalProperties.User.Name)
                Assert.Equal("财务", GlobalProperties.User.Group)
                ' The users keep the order they have in the file.
                Assert.Equal({"tom", "ann"}, GlobalProperties.Users.Select(Function(u) u.Name).ToArray())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DisabledDevelopmentTakesTheDesignTabAndTheProjectAndCodeButtonsFromUsersButNotFromADeveloperMarkedInTheSavedFile()
        ' Both users have the password "a". dev is in group 开发 with role 设计.
        Dim path = WriteProject({"dev", "a", "开发", "设计"}, {"tom", "a", "财务", "录入"})
        Try
            ' In the first tom run, DisableDevelop is still off, so tom is offered everything and
            ' then turns it on. After that run, dev is marked as a developer in the file. Both dev
            ' runs are offered everything; the second one opens the file as saved by the first.
            ' The last tom run is offered nothing.
            For Each name In {"tom", "dev", "dev", "tom"}
                Dim d As New Driver
                LogOn(d, name, "a")
                Dim form As MainForm = Nothing
                d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
                Using form
                    ' The setting is read after the project is opened, so it reflects what the
                    ' file loaded.
                    Dim offered = name = "dev" OrElse Not SharedState._projectSettings.DisableDevelop
                    Assert.Equal(offered, form.Ribbon.Ribbon.Tabs("设计") IsNot Nothing)
                    For Each b In {"项目属性", "表格外观", "自定义样式", "发布", "自定义函数", "代码片段", "导出结构", "导出代码"}
                        Assert.Equal(offered, MainWindowTests.RibbonButton(form, b) IsNot Nothing)
                    Next
                    Assert.NotNull(MainWindowTests.RibbonButton(form, "新建项目"))
                    ' Only a run that finds development still allowed turns it off, through the
                    ' property grid. In practice that is the first run.
                    If Not SharedState._projectSettings.DisableDevelop Then
                        d.On(Of frmProjectProperty)(Sub(f)
                                                        ProjectJobTests.SetInGrid(f.PropertyGrid6, "DisableDevelop", True)
                                                        f.btnOK.PerformClick()
                                                    End Sub)
                        d.Run(Sub() MainWindowTests.RibbonButton(form, "项目属性").PerformClick())
                    End If
                    form.Close()
                End Using
                ' This text edit puts a 类型 element holding Developer right after dev's name
                ' element in the saved XML. It happens after each tom run; the one after the last
                ' run is not read again.
                If name = "tom" Then File.WriteAllText(path, File.ReadAllText(path).Replace("<用户名>dev</用户名>", "<用户名>dev</用户名><类型>Developer</类型>"))
            Next
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub CancelledLogonEndsTheStartWithoutTablesOrSaving()
        Dim path = WriteProject({"tom", "a", "财务", "录入"})
        Try
            Dim before = File.ReadAllText(path)
            Dim d As New Driver
            ' Cancel is the only step, and it runs on the first logon window.
            d.On(Of frmLogon)(Sub(f) f.btnCancel.PerformClick())
            Dim form As MainForm = Nothing
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                ' Pending window messages are handled first, so that the visibility check sees the
                ' state after the cancelled start.
                Application.DoEvents()
                Assert.False(form.Visible)
                Assert.Equal(0, form.tabControl1.TabPages.Count)
                Assert.Null(GlobalProperties.User)
            End Using
            ' The file must be unchanged character for character: a cancelled start writes
            ' nothing.
            Assert.Equal(before, File.ReadAllText(path))
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AProjectOpenedInTheRunningWindowReplacesTheUserAndTheUsers()
        Dim path = WriteProject({"tom", "a", "财务", "录入"})
        ' A new, empty folder is created for the new project and is removed recursively
        ' afterwards.
        Dim folder = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Try
            Dim d As New Driver
            LogOn(d, "tom", "a")
            Dim form As MainForm = Nothing
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                Assert.Equal("tom", GlobalProperties.User.Name)
                ' The new project gets one column, 名称, of type 字符型, and no user tables. Opening it
                ' must clear the logged-on user and the user list.
                d.On(Of frmNewFile)(Sub(f)
                                        f.txtFolder.Text = folder
                                        f.StructureEditor1.DataTable.Rows.Add("名称", "字符型")
                                        f.btnOK.PerformClick()
                                    End Sub)
                d.Run(Sub() MainWindowTests.RibbonButton(form, "新建项目").PerformClick())
                ' The single tab page belongs to the new project's table.
                Assert.Equal(1, form.tabControl1.TabPages.Count)
                Assert.Null(GlobalProperties.User)
                Assert.Empty(GlobalProperties.Users)
            End Using
        Finally
            File.Delete(path)
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub FingerprintCaptureReportsTheReaderAndEndsWithNoFingerKept()
        Dim path = WriteProject({"tom", "a", "财务", "录入"})
        Try
            Dim d As New Driver
            LogOn(d, "tom", "a")
            Dim form As MainForm = Nothing
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                Dim info As String = Nothing
                d.On(Of frmUsers)(Sub(f)
                                      SelectRow(f, "tom")
                                      ' Button3 opens the fingerprint capture for the user
                                      ' selected just before.
                                      f.Button3.PerformClick()
                                  End Sub)
                ' The capture window's prompt is read, and the window is closed without pressing
                ' any finger.
                d.On(Of frmGetFinger)(Sub(f)
                                          info = f.info.Text
                                          f.Close()
                                      End Sub)
                d.On(Of frmUsers)(Sub(f) f.Button4.PerformClick())
                d.Run(Sub() MainWindowTests.RibbonButton(form, "用户管理").PerformClick())
                Assert.Equal("请在指纹仪上按压手指", info)
                ' Row 0 is tom, and his 指纹 stays DBNull, as WriteProject left it.
                Assert.True(IsDBNull(Users().Rows(0)("指纹")))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub AUserNeedsANewCaseInsensitiveNameAndTheSamePasswordTwiceCaseAndAll()
        Dim path = WriteProject({"tom", "a", "财务", "录入"})
        Try
            Dim d As New Driver
            LogOn(d, "tom", "a")
            Dim form As MainForm = Nothing
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                ' A cancelled editor adds no user and shows no message.
                d.On(Of frmUsers)(Sub(f) f.btnAdd.PerformClick())
                d.On(Of frmUserEditor)(Sub(f)
                                           f.txtName.Text = "bob"
                                           f.btnCancel.PerformClick()
                                       End Sub)
                d.On(Of frmUsers)(Sub(f) f.btnAdd.PerformClick())
                ' OK with an empty name brings up message 0. The editor stays open behind the box,
                ' so the next step matches the same editor.
                d.On(Of frmUserEditor)(Sub(f) f.btnOk.PerformClick())
                d.Message()
                d.On(Of frmUserEditor)(Sub(f)
                                           ' "TOM" differs from the existing "tom" only in case.
                                           ' It is still refused as a duplicate, giving message 1.
                                           f.txtName.Text = "TOM"
                                           f.btnOk.PerformClick()
                                       End Sub)
                d.Message()
                d.On(Of frmUserEditor)(Sub(f)
                                           f.txtName.Text = "ann"
                                           f.txtPassword1.Text = "abc"
                                           ' "abc" and "ABC" differ only in case, yet they count
                                           ' as a mismatch, giving message 2. The following step
                                           ' fixes the second field and the save succeeds.
                                           f.txtPassword2.Text = "ABC"
                                           f.btnOk.PerformClick()
                                       End Sub)
                d.Message()
                d.On(Of frmUserEditor)(Sub(f)
                                           f.txtPassword2.Text = "abc"
                                           f.btnOk.PerformClick()
                                       End Sub)
                d.On(Of frmUsers)(Sub(f) f.Button4.PerformClick())
                d.Run(Sub() MainWindowTests.RibbonButton(form, "用户管理").PerformClick())
                Assert.Contains("请输入用户名", d.Messages(0))
                Assert.Contains("已经存在", d.Messages(1))
                Assert.Contains("不一致", d.Messages(2))
                Assert.Equal({"tom", "ann"}, GlobalProperties.Users.Select(Function(u) u.Name).ToArray())
                ' Row 1 is the newly added ann, with the password stored as typed.
                Assert.Equal("abc", Users().Rows(1)("密码"))
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub RenamedRolesAndDeletedGroupsFollowIntoTheirUsersAndNamesStayUnique()
        Dim path = WriteProject({"tom", "a", "财务", "录入,审核"}, {"ann", "b", "销售", "审核"})
        Try
            Dim d As New Driver
            LogOn(d, "tom", "a")
            Dim form As MainForm = Nothing
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                d.On(Of frmUsers)(Sub(f)
                                      ' Button2 switches the grid to the roles, and 审核 is opened
                                      ' for renaming.
                                      f.Button2.PerformClick()
                                      SelectRow(f, "审核")
                                      f.btnEdit.PerformClick()
                                  End Sub)
                ' 录入 is already a role, so this rename is refused with a message. The editor stays
                ' open for the next attempt, 复核.
                d.On(Of frmUserGroupAndRole)(Sub(f)
                                                 f.TextBox1.Text = "录入"
                                                 f.Button1.PerformClick()
                                             End Sub)
                d.Message()
                d.On(Of frmUserGroupAndRole)(Sub(f)
                                                 f.TextBox1.Text = "复核"
                                                 f.Button1.PerformClick()
                                             End Sub)
                ' Deleting the group 财务 must clear the group of tom, its only user, while ann
                ' keeps 销售.
                d.On(Of frmUsers)(Sub(f)
                                      f.btnGroup.PerformClick()
                                      SelectRow(f, "财务")
                                      f.btnDelete.PerformClick()
                                      f.Button4.PerformClick()
                                  End Sub)
                d.Run(Sub() MainWindowTests.RibbonButton(form, "用户管理").PerformClick())
                Assert.Contains("已经存在", d.Messages.Single())
                ' tom's roles "录入,审核" become "录入,复核", and ann's "审核" becomes "复核".
                Assert.Equal({"录入,复核", "复核"}, Users().Rows.Cast(Of System.Data.DataRow).Select(Function(r) r("角色").ToString()).ToArray())
                Assert.Equal({"", "销售"}, Users().Rows.Cast(Of System.Data.DataRow).Select(Function(r) r("分组").ToString()).ToArray())
                ' Looking up "ANN" finds ann, so the user list looks names up regardless of case.
                Assert.Equal("销售", GlobalProperties.Users("ANN").Group)
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub EditAndDeleteActOnARowChosenByItsHeader()
        ' The rows hold tom, ann and bob, at indexes 0, 1 and 2.
        Dim path = WriteProject({"tom", "a", "财务", "录入"}, {"ann", "b", "销售", "审核"}, {"bob", "c", "销售", "审核"})
        Try
            Dim d As New Driver
            LogOn(d, "tom", "a")
            Dim form As MainForm = Nothing
            d.Run(Sub() form = MainWindowTests.OpenMainForm(path))
            Using form
                Dim edited As String = Nothing
                d.On(Of frmUsers)(Sub(f)
                                      ' The header click on row 1 chooses ann, as the editor's
                                      ' name field confirms.
                                      ClickRowHeader(f, 1)
                                      f.btnEdit.PerformClick()
                                  End Sub)
                d.On(Of frmUserEditor)(Sub(f)
                                           edited = f.txtName.Text
                                           f.btnCancel.PerformClick()
                                       End Sub)
                d.On(Of frmUsers)(Sub(f)
                                      ' The header click on row 2 chooses bob, so tom and ann
                                      ' remain after the delete.
                                      ClickRowHeader(f, 2)
                                      f.btnDelete.PerformClick()
                                      f.Button4.PerformClick()
                                  End Sub)
                d.Run(Sub() MainWindowTests.RibbonButton(form, "用户管理").PerformClick())
                Assert.Equal("ann", edited)
                Assert.Equal({"tom", "ann"}, Users().Rows.Cast(Of System.Data.DataRow).Select(Function(r) CStr(r("用户名"))).ToArray())
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub
End Class
