' Holds ribbon-wide settings: style, caption, image and the minimize and file-name flags, links to
' the quick access toolbar, application menu, context menus and tab host, and a table of items. A
' long run of EventString fields keeps the code attached to each ribbon, navigation and startup
' event. Properties expose these values to a property grid, with attributes that choose their
' category, order and editor.
Imports System.ComponentModel
Imports System.Windows.Forms.Design
Imports System.Drawing.Design
Imports System.ComponentModel.Design

<CodeCategoryAttribute("Ribbon")> _
Friend Class RibbonSettings

    Private _visualStyle As VisualStyleEnum
    Private _text As String
    Private _image As String
    Private _allowMinimize As Boolean
    Private _minimized As Boolean
    Private _showFileName As Boolean

    Private _settingsRow As DataRow
    Private Parent0 As DataRow
    Friend QAT As QuickAccessToolbar
    Private BarCode0 As DataRow
    Friend ConfigToolBar As HiddenRibbonItem
    Private Form0 As DataRow
    Friend ApplicationMenu As RibbonApplicationButton

    Friend ContextMenus As ContextMenuContainer
    Friend Tabs As RibbonHost

    Private ItemTable As DataTable

    ''' <summary>
    ''' Each field stores the code for one event, which is edited through CodeEditor as
    ''' LoadUserSetting shows.
    ''' </summary>
    Private _click As EventString
    Private _doubleClick As EventString
    Private _changeCanceled As EventString
    Private _changeCommitted As EventString
    Private _textChanged As EventString
    Private _gotFocus As EventString
    Private _lostFocus As EventString
    Private _checkedChanged As EventString
    Private _pressedChanged As EventString
    Private _pressedButtonChanged As EventString
    Private _selectedIndexChanged As EventString
    Private _dropDown As EventString
    Private _dropDownClosed As EventString
    Private _dialogLauncherClick As EventString
    Private _selectTab As EventString
    Private _deselectTab As EventString
    Private _systemIdle As EventString
    Private _mainTableChanged As EventString
    Private _currentTableChanged As EventString
    Private _currentChanged As EventString
    Private _positionChanged As EventString
    Private _afterSelChange As EventString
    Private _afterSelRangeChange As EventString
    Private _load As EventString
    Private _loadUserSetting As EventString

#Region "属性"

    ''' <summary>
    ''' Hands callers the ItemTable object itself, not a copy, so row edits they make change this
    ''' object's table.
    ''' </summary>
    Friend ReadOnly Property DataTable() As DataTable
        Get

            Return Me.ItemTable

        End Get
    End Property

    ''' <summary>
    ''' Write-only, so the property grid can set it through CodeEditor but nothing can read it back.
    ''' It is listed under 系统事件 at order 8 and is described as running after startup or a user
    ''' switch, for per-user permission setup.
    ''' </summary>
    <IsEventPropertyAttribute(True)> _
    <Category("系统事件")> _
    <PropertyOrderAttribute(8)> _
    <Editor(GetType(CodeEditor), GetType(UITypeEditor))> _
    <HelpIDAttribute("1130")> _
    <Description("打开系统或者切换用户之后执行，可以在此针对用户进行权限方面的设置。")> _
    Public WriteOnly Property LoadUserSetting() As EventString
        Set(ByVal value As EventString)
            _loadUserSetting = value
        End Set
    End Property

#End Region

End Class
