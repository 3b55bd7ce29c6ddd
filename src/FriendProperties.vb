' Module-wide shared state for the application: datasets, database connections, views, context
' menus, shared cell editors, paths and runtime flags live in fields here so any code in the
' assembly can reach them. Most backing fields are filled through write-only properties, so other
' code can assign them but only this module reads them back. The context-menu dictionary is
' created once and handed out directly, so callers change its entries rather than replace it.
Imports System.Reflection
Imports System.Data.OleDb

''' <summary>
''' 系统类的内部属性
''' </summary>
Friend Module FriendProperties
    Friend TemporaryFile As String
    Private _DbDataSet As DataSet
    Private _SysDataSet As DataSet
    Private _SysConnection As OleDbConnection
    ''' <summary>
    ''' Named views are looked up by string key, while views without a key are kept in the separate
    ''' list below.
    ''' </summary>
    Private _Views As Dictionary(Of String, MyDataView)
    Private _AloneViews As List(Of MyDataView)
    Private _OuterDataConnections As Dictionary(Of String, OleDbConnection)
    Private _OuterConnectionSettings As Dictionary(Of String, OuterConnectionSetting)
    ''' <summary>
    ''' Created when the module initializes and compared with OrdinalIgnoreCase, so keys such as
    ''' "Grid" and "GRID" refer to the same menu entry.
    ''' </summary>
    Private _C1ContextMenus As New Dictionary(Of String, C1ContextMenu)(StringComparer.OrdinalIgnoreCase)
    Private _ImgList As ImageList
    ''' <summary>
    ''' One editor instance of each kind is held here, so many cells can reuse it instead of each
    ''' creating its own.
    ''' </summary>
    Private _SharedDateEditor As BuildInDateEditor
    Private _SharedNumericEditor As BuiltInNumericEditor
    Private _SharedSimpleDateEditor As BuildinSimpleDateEditor
    Private _SharedShortTimeEditor As BuildinShortTimeEditor
    Private _SharedLongTimeEditor As BuildinLongTimeEditor
    Private _SharedDateTimeEditor As BuildInDateTimeEditor
    Private _SharedDateLongTimeEditor As BuildinDateLongTimeEditor
    Private _SharedTextEditor As BuildInTextEditor
    Private _SharedSimpleDateTimeEditor As SimpleBuildInDateTimeEditor
    Private _SharedSimpleDateLongTimeEditor As BuildinSimpleDateLongTimeEditor
    Friend ReadOnly DefaultPassword As String
    ''' <summary>
    ''' Built from the application domain's base directory, so the file resolves next to the
    ''' executable whatever the current working directory is.
    ''' </summary>
    Friend ReadOnly DefaultRibbonFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DefaultRibbon.xml")
    Friend ImagePath As String
    Friend RibbonCommandAssembly As Assembly
    Friend ExecuteRibbonSystemIdle As Boolean
    Friend ExecuteProjectSystemIdle As Boolean
    Friend WinFormAssembly As Assembly
    Friend CurrentProjectProperty As ProjectProperty
    Friend CurrentProjectAssembly As Assembly
    Friend LockedRowImage As Image
    Friend LockedImage As Image
    Friend ClipMode As Boolean
    Friend AppConfigTable As System.Data.DataTable
    Friend RecentFiles As List(Of String)
    Friend RecentFilesListCount As Integer
    Friend ShowFileNameInTitleBar As Boolean
    Friend UIStyle As VisualStyleClass
    Friend EvviviaButton As C1.Win.C1Ribbon.RibbonButton
    Friend _WaterMark As Boolean

    Public Property WaterMark() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
            _WaterMark = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only: callers can set the connection, but only this module can read the stored value
    ''' through the private field.
    ''' </summary>
    Friend WriteOnly Property SysConnection() As OleDbConnection
        Set(ByVal value As OleDbConnection)
            _SysConnection = value
        End Set
    End Property

    Friend Property DbDataset() As DataSet
        Get
            Return _DbDataSet
        End Get
        Set(ByVal value As DataSet)
            _DbDataSet = value
        End Set
    End Property

    Friend WriteOnly Property SysDataSet() As DataSet
        Set(ByVal value As DataSet)
            _SysDataSet = value
        End Set
    End Property

    Friend WriteOnly Property Views() As Dictionary(Of String, MyDataView)
        Set(ByVal value As Dictionary(Of String, MyDataView))
            _Views = value
        End Set
    End Property

    Friend WriteOnly Property AloneViews() As List(Of MyDataView)
        Set(ByVal value As List(Of MyDataView))
            _AloneViews = value
        End Set
    End Property

    Friend WriteOnly Property OuterDataConnections() As Dictionary(Of String, OleDbConnection)
        Set(ByVal value As Dictionary(Of String, OleDbConnection))
            _OuterDataConnections = value
        End Set
    End Property

    Friend WriteOnly Property OuterConnectionSettings() As Dictionary(Of String, OuterConnectionSetting)
        Set(ByVal value As Dictionary(Of String, OuterConnectionSetting))
            _OuterConnectionSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Only a getter, so every caller gets the same case-insensitive dictionary and changes it by
    ''' adding or removing entries.
    ''' </summary>
    Friend ReadOnly Property C1ContextMenus() As Dictionary(Of String, C1ContextMenu)
        Get
            Return _C1ContextMenus
        End Get
    End Property

    Friend ReadOnly Property ImageFileExtensions() As String
        Get
            ' File dialog filter written as description|pattern pairs. The first pair joins all
            ' extensions with semicolons, so FilterIndex 1 shows every image type, and the seven
            ' pairs after it each show one format.
            Return "Image Files|*.ico;*.bmp;*.gif;*.jpg;*.png;*.tif;*.wmf|ICON|*.ico|BMP|*.bmp|GIF|*.gif|JPEG|*.jpg|PNG|*.png|TIFF|*.tif|WMF|*.wmf"
        End Get
    End Property

End Module
