Option Compare Text
Imports System.Net

''' <summary>
''' 主窗口：每个数据表一个页面，表格显示当前表的数据。全程序只有一个实例。
''' </summary>
Public Class MainForm
    Implements IMessageFilter

    ''' <summary>
    ''' 唯一的主窗口，GlobalProperties 从任何线程都通过它访问主窗口。
    ''' </summary>
    Friend Shared Instance As MainForm

    Friend VisualStyle As VisualStyleEnum
    ''' <summary>
    ''' CheckUpdate queries this address. ApplyProjectSettings writes it directly only when updating
    ''' is not remote.
    ''' </summary>
    Friend _UpdatePath As String
    Friend _RemoteUpdate As Boolean
    '最后一次按键或单击鼠标的时间（Environment.TickCount）
    Friend _LastKeyOrClickTickCount As Long
    '主窗口的功能区
    Friend Ribbon As RibbonCreateor

    Public Sub New()
        InitializeComponent()
        ' The form is published before anything else runs, so code reaching it through Instance
        ' finds it. The message filter added next is removed in FormClosed.
        Instance = Me
        Ribbon = New RibbonCreateor(Me)
        Application.AddMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' 根表，即主表。
    ''' </summary>
    Friend ReadOnly Property RootTable() As Table
        Get
            ' ShowTables sets MainTable to the first page's table, and RemoveTable moves it to the
            ' new first page when the main table is removed.
            Return GlobalProperties.MainTable
        End Get
    End Property

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If GlobalProperties.OpenFileArgs.Count > 0 Then
            Try
                ' Only the first command-line argument is opened. A failure while opening, logging
                ' on or showing tables is reported, and the form stays open without a project.
                ProjectFunction.OpenProject(CStr(GlobalProperties.OpenFileArgs(0)))
                If Not frmLogon.Logon() Then
                    '取消登录：项目不打开也不保存，载入结束后关闭主窗口，程序结束
                    FriendProperties.DbDataset = Nothing
                    ' BeginInvoke delays Close until Load has finished. The Exit Sub also skips
                    ' setting SystemReady.
                    BeginInvoke(New MethodInvoker(AddressOf Close))
                    Exit Sub
                End If
                ShowTables()
            Catch ex As Exception
                MessageBox.Show(Me, "无法打开项目文件 " & CStr(GlobalProperties.OpenFileArgs(0)) & "：" & ex.Message, Text)
            End Try
        End If
        ' This is reached after a successful open, after a failed one, and when no file was given.
        GlobalProperties.SystemReady = True
    End Sub

    ''' <summary>
    ''' 关闭主窗口时保存项目
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The pending cell edit is committed before BeforeCloseProject runs, so both its handlers
        ' and the save see it.
        Grid.EndEdit()
        EventCode.Raise("BeforeCloseProject", EventArgs.Empty)
        ProjectFunction.SaveProject()
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Application.RemoveMessageFilter(Me)
    End Sub

    ''' <summary>
    ''' 为每个数据表建立一个页面，主表为第一页。
    ''' </summary>
    Friend Sub ShowTables()
        ' Pages follow the order of GlobalProperties.Tables, and whichever table comes first
        ' becomes the main table below.
        For Each t As Table In GlobalProperties.Tables
            Dim page As New C1MainTablePage
            page.Table = t
            page.Text = t._displayName
            t.Grid = Grid
            tabControl1.TabPages.Add(page)
        Next
        ShowTableIcons()
        If tabControl1.TabPages.Count > 0 Then
            GlobalProperties.MainTable = CType(tabControl1.TabPages(0), C1MainTablePage).Table
            ShowPage()
        End If
        Ribbon.ShowWindows()
        Ribbon.ShowProjectRibbon()
        Ribbon.ShowDevelop()
        EventCode.Raise("AfterOpenProject", EventArgs.Empty)
        ' The load-settings handler runs after AfterOpenProject, and both run after the pages
        ' exist.
        If SharedState._projectSettings IsNot Nothing Then EventCode.Run(SharedState._projectSettings._loadSettingHandler, EventArgs.Empty)
        '设为自动打开的窗口在表显示之后运行
        For Each f As WinForm.Form In GlobalProperties.Forms.Where(Function(x) x.AutoOpen).ToArray
            f.Show()
        Next
    End Sub

    ''' <summary>
    ''' 项目设置显示图标时，每个表的页面显示其表属性中的自定义图标（项目图片目录中的图片），没有的不显示；否则都不显示
    ''' </summary>
    Friend Sub ShowTableIcons()
        Dim settings As ProjectSettings = SharedState._projectSettings
        ' The image list is created once and cleared on each call, so icons follow the current
        ' settings. Icons are keyed by table name.
        If tabControl1.ImageList Is Nothing Then tabControl1.ImageList = New ImageList
        tabControl1.ImageList.Images.Clear()
        For Each page As C1MainTablePage In tabControl1.TabPages.OfType(Of C1MainTablePage)()
            Dim name As String = page.Table.DataTable.Settings.CustomImage
            ' There is no icon when settings are missing, icons are switched off, the table has no
            ' custom image, or Images yields Nothing.
            Dim icon As Image = If(settings Is Nothing OrElse Not settings.ShowTableIcon OrElse String.IsNullOrEmpty(name), Nothing, Globals.Images(name))
            If icon IsNot Nothing Then tabControl1.ImageList.Images.Add(page.Table.DataTable.Name, icon)
            ' An empty key removes an icon left over from an earlier call.
            page.ImageKey = If(icon Is Nothing, "", page.Table.DataTable.Name)
        Next
    End Sub

    Private Sub tabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabControl1.SelectedIndexChanged
        ShowPage()
    End Sub

    ''' <summary>
    ''' 表格显示所选页面的表，并设为当前表。
    ''' </summary>
    Private Sub ShowPage()
        Dim page As C1MainTablePage = TryCast(tabControl1.SelectedTab, C1MainTablePage)
        If page Is Nothing Then Exit Sub
        '换表时表格先离开单元格：新行中未输入的行不保留，不合列类型的值连同其行取消
        If Grid.DataSource IsNot page.Table.View Then Grid.CurrentCell = Nothing
        ' The grid gets its table before its data source, and the table's grid settings are
        ' applied after binding.
        Grid.Table = page.Table
        Grid.DataSource = page.Table.View
        page.Table.ApplySettingsToGrid()
        ShowTrees(page.Table, page.Table.AutoOpenFilterTree, page.Table.AutoOpenLoadTree)
        GlobalProperties.CurrentTable = page.Table
    End Sub

    ''' <summary>
    ''' 在线升级文件比当前项目的发布日期新时提示用户，并返回 True。
    ''' </summary>
    Friend Function CheckUpdate() As Boolean
        ' Without project settings, published stays Date.MinValue, so any reachable file counts as
        ' newer.
        Dim published As Date = Date.MinValue
        If SharedState._projectSettings IsNot Nothing Then published = SharedState._projectSettings.PublishDate
        Dim request As HttpWebRequest = CType(WebRequest.Create(_UpdatePath), HttpWebRequest)
        ' HEAD fetches only the headers, which is enough for Last-Modified. Errors from
        ' GetResponse propagate to the caller.
        request.Method = "HEAD"
        Using response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            If response.LastModified <= published Then Return False
        End Using
        ' BeginInvoke queues the message on the form's thread, and CheckUpdate returns True at
        ' once.
        BeginInvoke(New MethodInvoker(Sub() MessageBox.Show(Me, "发现新版本：" & _UpdatePath, Text)))
        Return True
    End Function

    ''' <summary>
    ''' 记下按键和单击鼠标的时间，消息照常传递。
    ''' </summary>
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        Select Case m.Msg
            ' These are the Windows messages for key down, system key down, and left, right and
            ' middle button down.
            Case &H100, &H104, &H201, &H204, &H207
                _LastKeyOrClickTickCount = Environment.TickCount
        End Select
        ' Returning False lets every message continue to its target.
        Return False
    End Function
End Class
