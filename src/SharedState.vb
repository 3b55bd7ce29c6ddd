' Holds project-wide state as module-level fields, so every part of the assembly shares one copy
' of it. Private fields are reached from outside only through write-only properties, which store
' the value they are given. Friend fields skip that layer: any code in the assembly reads and
' writes them directly. No setter checks its value or depends on another setter being called
' first.
Imports C1.Win.C1Ribbon
Imports System.Data.OleDb

Friend Module SharedState
    Friend _projectName As String
    ''' <summary>
    ''' The private fields from here down are visible only inside this module. In the shown code,
    ''' the properties below only assign them and never read them.
    ''' </summary>
    Private _dbDataset As System.Data.DataSet
    Private _sysDataSet As System.Data.DataSet
    Private _sysConnection As OleDbConnection
    Private _views As Dictionary(Of String, RelatedDataView)
    Private _aloneViews As List(Of RelatedDataView)
    Private _outerDataConnections As Dictionary(Of String, OleDbConnection)
    Private _outerConnectionSettings As Dictionary(Of String, OuterConnectionSetting)
    Private _c1ContextMenus As Dictionary(Of String, C1ContextMenu)
    Private _sysImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' There is one field for each editor kind, so each holds at most one instance at a time.
    ''' </summary>
    Private _sharedTimeSpanEditor As C1TimeEditor
    Private _sharedDateEditor As BuildInDateEditor
    Private _sharedNumericEditor As BuiltInNumericEditor
    Private _sharedSimpleDateEditor As BuildinSimpleDateEditor
    Private _sharedShortTimeEditor As BuildinShortTimeEditor
    Private _sharedLongTimeEditor As BuildinLongTimeEditor
    Private _sharedDateTimeEditor As BuildInDateTimeEditor
    Private _sharedDateLongTimeEditor As BuildinDateLongTimeEditor
    Private _sharedTextEditor As BuildInTextEditor
    Private _sharedSimpleDateTimeEditor As SimpleBuildInDateTimeEditor
    Private _sharedSimpleDateLongTimeEditor As BuildinSimpleDateLongTimeEditor

    Friend ReadOnly _defaultRibbonFileName As String
    ''' <summary>
    ''' Any code in the assembly can change these fields directly, with no property in between.
    ''' </summary>
    Friend _projectIdentify As String
    Friend _hostAssembly As System.Reflection.Assembly
    Friend _isStandalone As Boolean
    Friend _isCompiledPackage As Boolean
    Friend _coreAssembly As System.Reflection.Assembly
    Friend _projectSettings As ProjectSettings
    Friend _startupAssembly As System.Reflection.Assembly
    Friend _dateEditorImage As System.Drawing.Image
    Friend _timeEditorImage As System.Drawing.Image
    Friend _isInitialized As Boolean
    Friend _sharedDataTable As System.Data.DataTable
    Friend _sharedNameList As List(Of String)
    Friend _sharedCounter As Integer
    Friend _isSkinEnabled As Boolean
    Friend _currentVisualStyle As VisualStyleClass
    Friend _ribbonButtonStore As RibbonButton

    ''' <summary>
    ''' Callers can replace the connection but cannot read it back. The setter stores the reference
    ''' without opening, closing or testing it.
    ''' </summary>
    Friend WriteOnly Property SysConnection() As OleDbConnection
        Set(ByVal value As OleDbConnection)
            _sysConnection = value
        End Set
    End Property

    Friend WriteOnly Property DbDataset() As System.Data.DataSet
        Set(ByVal value As System.Data.DataSet)
            _dbDataset = value
        End Set
    End Property

    Friend WriteOnly Property SysDataSet() As System.Data.DataSet
        Set(ByVal value As System.Data.DataSet)
            _sysDataSet = value
        End Set
    End Property

    ''' <summary>
    ''' Only the reference is stored, so later changes the caller makes to the dictionary show
    ''' through _views.
    ''' </summary>
    Friend WriteOnly Property Views() As Dictionary(Of String, RelatedDataView)
        Set(ByVal value As Dictionary(Of String, RelatedDataView))
            _views = value
        End Set
    End Property

    Friend WriteOnly Property AloneViews() As List(Of RelatedDataView)
        Set(ByVal value As List(Of RelatedDataView))
            _aloneViews = value
        End Set
    End Property

    Friend WriteOnly Property OuterDataConnections() As Dictionary(Of String, OleDbConnection)
        Set(ByVal value As Dictionary(Of String, OleDbConnection))
            _outerDataConnections = value
        End Set
    End Property

    Friend WriteOnly Property OuterConnectionSettings() As Dictionary(Of String, OuterConnectionSetting)
        Set(ByVal value As Dictionary(Of String, OuterConnectionSetting))
            _outerConnectionSettings = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other setters, this writes to GlobalProperties._WaterMark rather than to a field
    ''' of this module.
    ''' </summary>
    Friend WriteOnly Property WaterMark() As Boolean
        Set(ByVal value As Boolean)
            GlobalProperties._WaterMark = value
        End Set
    End Property

End Module
