' Holds the application-wide state that scripts and the rest of the program reach without an
' instance. That state is collections built by Initialize, pass-through properties onto the
' MainForm singleton and My.Computer, and the MainTable/CurrentTable pair that raises change
' events. Initialize has to run before any collection getter is read, or that getter returns
' Nothing, and properties routed through MainForm need MainForm.Instance to exist. Setting
' MainTable may also move CurrentTable, and only that path raises the scripted MainTableChanging
' notice.
Option Compare Text
Imports System.Drawing.Printing
Imports System.IO
Imports Evvivia.Util

Public Module GlobalProperties

    Public SystemReady As Boolean

    Private _OpenFileArgs As List(Of Object)
    Private _DataTables As DataTableCollection
    ''' <summary>
    ''' DataTables, Tables, ProjectFile, User, Relations and CurrentTable have Friend setters, so
    ''' they are read-only outside the assembly, while MainTable can be set publicly.
    ''' </summary>
    Public Property DataTables() As DataTableCollection
        Get
            Return _DataTables
        End Get
        Friend Set(ByVal value As DataTableCollection)
            _DataTables = value
        End Set
    End Property

    Public ReadOnly Property OpenFileArgs() As List(Of Object)
        Get
            Return _OpenFileArgs
        End Get
    End Property

    Private _Tables As TableCollection
    Public Property Tables() As TableCollection
        Get
            Return _Tables
        End Get
        Friend Set(ByVal value As TableCollection)
            _Tables = value
        End Set
    End Property


    Private _Forms As FormCollection
    Public ReadOnly Property Forms() As FormCollection
        Get
            Return _Forms
        End Get
    End Property

    Private _Reports As ReportCollection
    Public ReadOnly Property Reports() As ReportCollection
        Get
            Return _Reports
        End Get
    End Property

    Private _Functions As UserFunctions
    Public ReadOnly Property Functions() As UserFunctions
        Get
            Return _Functions
        End Get
    End Property

    Private _HardWareInfo As HardWare
    Public ReadOnly Property HardWareInfo() As HardWare
        Get
            Return _HardWareInfo
        End Get
    End Property

    Public Property ProjectFile() As String
        Get
            Return _ProjectFile
        End Get
        Friend Set(ByVal value As String)
            _ProjectFile = value
        End Set
    End Property

    Private _ProjectFile As String

    Public ReadOnly Property ApplicationPath() As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    Private _ProjectPath As String
    Public ReadOnly Property ProjectPath() As String
        Get
            ' Recomputed by CommonFunction on every read rather than held in this module.
            Return CommonFunction.GetProjectPath()
        End Get
    End Property

    Private _AttachPath As String
    Public ReadOnly Property AttachPath() As String
        Get
            Return CommonFunction.GetAttachPath()
        End Get
    End Property

    Private _User As UserInfo
    Public Property User() As UserInfo
        Get
            Return _User
        End Get
        Friend Set(ByVal value As UserInfo)
            _User = value
        End Set
    End Property

    Private _MainTable As Table
    Public Property MainTable() As Table
        Get
            Return _MainTable
        End Get
        Set(ByVal value As Table)
            ' The guard compares with Equals, so re-assigning the current main table does nothing.
            ' When _MainTable is Nothing the guard always passes, so assigning Nothing over
            ' Nothing still raises both notices.
            If _MainTable Is Nothing OrElse Not _MainTable.Equals(value) Then
                ' The scripted notice runs before the field changes, so its handlers still see the
                ' old MainTable and get the new one in the TableEventArgs.
                EventCode.Raise("MainTableChanging", New TableEventArgs(value))
                _MainTable = value
                ' MainTableChanged fires before CurrentTable is adjusted, so its handlers can see
                ' a CurrentTable that is about to change.
                RaiseEvent MainTableChanged(_MainTable)

                ' CurrentTable follows the new main table if there is no current table, the
                ' current one has no MainTable, or IsChildOf returns False. For example, with main
                ' set to Orders and current Details, Details stays if Details.IsChildOf(Orders) is
                ' True and otherwise becomes Orders. Setting main to Nothing leaves a current
                ' table that has a MainTable untouched.
                If CurrentTable Is Nothing OrElse CurrentTable.MainTable Is Nothing OrElse (Not _MainTable Is Nothing AndAlso Not CurrentTable.IsChildOf(_MainTable)) Then
                    CurrentTable = _MainTable
                End If
            End If
        End Set
    End Property

    Private _CurrentTable As Table
    Public Property CurrentTable() As Table
        Get
            Return _CurrentTable
        End Get
        Friend Set(ByVal value As Table)
            ' Same Equals guard as MainTable, but with no scripted notice.
            If _CurrentTable Is Nothing OrElse Not _CurrentTable.Equals(value) Then
                _CurrentTable = value
                RaiseEvent CurrentTableChanged(_CurrentTable)
            End If
        End Set
    End Property

    Private _Relations As DataRelationCollection
    Public Property Relations() As DataRelationCollection
        Get
            Return _Relations
        End Get
        Friend Set(ByVal value As DataRelationCollection)
            _Relations = value
        End Set
    End Property

    Private _Connections As ConnectionCollection
    Public ReadOnly Property Connections() As ConnectionCollection
        Get
            Return _Connections
        End Get
    End Property

    Private _FileWatcher As FileSystemWatcher
    Public ReadOnly Property FileWatcher() As FileSystemWatcher
        Get
            Return _FileWatcher
        End Get
    End Property


    Private _MyPorts As MyPortCollections
    Public ReadOnly Property Ports() As MyPortCollections
        Get
            Return _MyPorts
        End Get
    End Property


    Private _ContextMenus As Evvivia.RibbonMenu.ContextMenuCollection
    Public ReadOnly Property ContextMenus() As Evvivia.RibbonMenu.ContextMenuCollection
        Get
            Return _ContextMenus
        End Get
    End Property

    Private _RibbonTabs As Evvivia.RibbonMenu.RibbonTabCollection
    Public ReadOnly Property RibbonTabs() As Evvivia.RibbonMenu.RibbonTabCollection
        Get
            Return _RibbonTabs
        End Get
    End Property

    ''' <summary>
    ''' ApplicationMenu, QAT and ConfigBar are fetched from MainForm.Grid on every read, whereas
    ''' StatusBar is a separate object created in Initialize.
    ''' </summary>
    Public ReadOnly Property ApplicationMenu() As Evvivia.RibbonMenu.ApplicationMenu
        Get
            Return MainForm.Grid.ApplicationMenu
        End Get
    End Property

    Public ReadOnly Property QAT() As Evvivia.RibbonMenu.Qat
        Get
            Return MainForm.Grid.Qat
        End Get
    End Property

    Public ReadOnly Property ConfigBar() As Evvivia.RibbonMenu.ConfigBar
        Get
            Return MainForm.Grid.ConfigBar
        End Get
    End Property


    Private _StatusBar As Evvivia.RibbonMenu.StatusBar
    Public ReadOnly Property StatusBar() As Evvivia.RibbonMenu.StatusBar
        Get
            Return _StatusBar
        End Get
    End Property


    Public ReadOnly Property ModifierKey() As Keys '提供对Control.ModifierKeys的访问
        Get
            Return Control.ModifierKeys
        End Get
    End Property

    Public ReadOnly Property MouseButton() As MouseButtons '提供对Control.MouseButtons的访问
        Get
            Return Control.MouseButtons
        End Get
    End Property

    Private _Vars As VarsCollection
    Public ReadOnly Property Vars() As VarsCollection
        Get
            Return _Vars
        End Get
    End Property

    Private _Timers As TimerCollection
    Public ReadOnly Property MyTimers() As TimerCollection
        Get
            Return _Timers
        End Get
    End Property

    ''' <summary>
    ''' Audio, FileSys and Registry hand out the My.Computer services directly.
    ''' </summary>
    Public ReadOnly Property Audio() As Microsoft.VisualBasic.Devices.Audio
        Get
            Return My.Computer.Audio
        End Get
    End Property


    Public ReadOnly Property FileSys() As Microsoft.VisualBasic.MyServices.FileSystemProxy
        Get
            Return My.Computer.FileSystem
        End Get
    End Property

    Private _MarkModifedCell As Boolean
    Public WriteOnly Property MarkModifedCell() As Boolean
        Set(ByVal value As Boolean)
            _MarkModifedCell = value
        End Set
    End Property

    Friend _WaterMark As Boolean

    ''' <summary>
    ''' A Declare with no Ansi, Unicode or Auto keyword marshals strings as Ansi, and a
    ''' StringBuilder argument is passed as a writable buffer for the native function to fill. The
    ''' DLL is resolved on the first call.
    ''' </summary>
    Private Declare Function GetHardDiskId Lib "Evvivia.IO.dll" Alias "GetHardDiskId" ( _
        ByVal buffer As System.Text.StringBuilder, _
        ByVal length As Int32) As Boolean

    Friend _FoxSMS As FoxSMSControl

#Region "事件"
    ''' <summary>
    ''' Module events are shared: handlers attach with AddHandler and run synchronously on the
    ''' thread that changed the table.
    ''' </summary>
    Public Event CurrentTableChanged(ByVal newcur As Table)
    Public Event MainTableChanged(ByVal newMain As Table)
#End Region

#Region "全局变量"

    Public Property VisualStyle() As VisualStyleEnum
        Get
            Return MainForm.VisualStyle
        End Get
        Set(ByVal value As VisualStyleEnum)
            MainForm.VisualStyle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或者设置窗口标题。
    ''' </summary>
    Public Property ApplicationTitle() As String
        Get
            Return MainForm.Text
        End Get
        Set(ByVal value As String)
            MainForm.Text = value
        End Set
    End Property


    Public Property UpdatePath() As String
        Get
            Return MainForm._UpdatePath
        End Get
        Set(ByVal value As String)
            MainForm._UpdatePath = value
            ' In VB string comparison Nothing equals "", so a Nothing value skips the check
            ' instead of reaching StartsWith.
            If value <> "" Then
                If value.StartsWith("http://") AndAlso value.ToLower.EndsWith(".zip") Then
                    ' Invoke runs CheckUpdate on MainForm's UI thread and blocks until it returns;
                    ' it throws InvalidOperationException if the form's handle has not been
                    ' created yet.
                    MainForm.Invoke(New MethodInvoker(Sub() MainForm.CheckUpdate()))
                End If
            End If
        End Set
    End Property

    Public Property RemoteUpdate() As Boolean
        Get
            Return MainForm._RemoteUpdate
        End Get
        Set(ByVal value As Boolean)
            MainForm._RemoteUpdate = value
        End Set
    End Property

#End Region

#Region "远程"
#Region "硬件"

#Region "文本"

    Public ReadOnly Property ComputerId() As String
        Get
            Return CommonFunction.GetComputerId()
        End Get
    End Property

#End Region

#End Region
#End Region


#Region "打印"
    Public ReadOnly Property InstalledPrinters() As List(Of String)
        Get
            Return CommonFunction.GetInstalledPrinters()
        End Get
    End Property

    Public ReadOnly Property DefaultPrinter() As String
        Get
            ' A new PrintDocument's PrinterSettings start on the system default printer, so each
            ' read reports the current default.
            Return New PrintDocument().PrinterSettings.PrinterName
        End Get
    End Property

#End Region

    ''' <summary>
    ''' 把项目的结构（各数据表及其列的名称、类型和标题）写入项目文件旁的“项目名.Structure.txt”
    ''' </summary>
    Public Sub ExportStructure()
        ' Writes each table name on its own line, followed by one tab-led line per column with
        ' name, .NET type name and caption, for example tab Price tab Decimal tab Price. Tables
        ' follow DataTables enumeration order and columns follow BaseTable order.
        Dim lines As New List(Of String)
        For Each dt As DataTable In DataTables
            lines.Add(dt.Name)
            For Each c As System.Data.DataColumn In dt.BaseTable.Columns
                lines.Add(ControlChars.Tab & c.ColumnName & ControlChars.Tab & c.DataType.Name & ControlChars.Tab & c.Caption)
            Next
        Next
        ' ChangeExtension replaces only the last extension, so a project file Sales.xyz yields
        ' Sales.Structure.txt in the same folder. WriteAllLines overwrites any existing file, and
        ' a Nothing ProjectFile gives a Nothing path, which makes WriteAllLines throw.
        File.WriteAllLines(Path.ChangeExtension(ProjectFile, ".Structure.txt"), lines)
    End Sub

    ''' <summary>
    ''' 把项目的事件代码和自定义函数，按编译时的样子，写入项目文件旁的“项目名.EventCode.vb”
    ''' </summary>
    Friend Sub ExportEventCode()
        ' Uses the same path rule as ExportStructure, and the text from EventCode.Source()
        ' replaces any existing file.
        File.WriteAllText(Path.ChangeExtension(ProjectFile, ".EventCode.vb"), EventCode.Source())
    End Sub


#Region "系统兼容"

    Public ReadOnly Property Registry() As Microsoft.VisualBasic.MyServices.RegistryProxy
        Get
            Return My.Computer.Registry
        End Get
    End Property


    ''' <summary>
    ''' 唯一的主窗口实例，任何线程读到的都是同一个窗口。
    ''' </summary>
    Friend ReadOnly Property MainForm() As MainForm
        Get
            ' Qualified with Global because inside this module the bare name MainForm means this
            ' property, not the type.
            Return Global.Evvivia.MainForm.Instance
        End Get
    End Property

    Public ReadOnly Property BaseMainForm() As Form
        Get
            ' The same instance as MainForm, typed as Form for public use, while the MainForm
            ' property itself is Friend.
            Return MainForm
        End Get
    End Property
#End Region

    Public Property TableCaptionVisible() As Boolean
        Get
            Return MainForm.tabControl1.Visible
        End Get
        Set(ByVal value As Boolean)
            ' Acts only when the value changes. BeginUpdate and EndUpdate bracket the toggle so
            ' the grid repaints once after the tab strip shows or hides, and FocusGrid hands focus
            ' back to the grid.
            If value <> TableCaptionVisible Then
                MainForm.Grid.BeginUpdate()
                MainForm.tabControl1.Visible = value
                MainForm.Grid.FocusGrid()
                MainForm.Grid.EndUpdate()
            End If
        End Set
    End Property

    Public ReadOnly Property LastInputTickCount() As Long
        Get
            Return MainForm._LastKeyOrClickTickCount
        End Get
    End Property

    Public ReadOnly Property Users() As UserInfos
        Get
            Return UserStore.Instance
        End Get
    End Property

    Public ReadOnly Property FoxSMS() As FoxSMSControl
        Get
            ' Built on first read rather than in Initialize; later reads return that same object.
            If _FoxSMS Is Nothing Then
                _FoxSMS = New FoxSMSControl
            End If
            Return _FoxSMS
        End Get
    End Property

    ''' <summary>
    ''' 程序启动时调用一次：记下命令行参数，并建立上面交给脚本的各个集合和对象。
    ''' </summary>
    Friend Sub Initialize(ByVal args As System.Collections.ObjectModel.ReadOnlyCollection(Of String))
        ' The List constructor copies the strings, so later changes to OpenFileArgs leave args
        ' untouched; a Nothing args makes the constructor throw.
        _OpenFileArgs = New List(Of Object)(args)
        ' Calling Initialize again would swap every collection for an empty one, leaving any kept
        ' reference pointing at an object this module no longer exposes.
        _DataTables = New DataTableCollection
        _Tables = New TableCollection
        _Forms = New FormCollection
        _Reports = New ReportCollection
        _Functions = New UserFunctions
        _HardWareInfo = New HardWare
        _Connections = New ConnectionCollection
        _FileWatcher = New FileSystemWatcher
        _MyPorts = New MyPortCollections
        _ContextMenus = New Evvivia.RibbonMenu.ContextMenuCollection
        _RibbonTabs = New Evvivia.RibbonMenu.RibbonTabCollection
        _StatusBar = New Evvivia.RibbonMenu.StatusBar
        _Vars = New VarsCollection
        _Timers = New TimerCollection
        ' EventCode.Hook runs last, after every collection above has been assigned.
        EventCode.Hook()
    End Sub
End Module
