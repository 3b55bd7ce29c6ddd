Imports System.Drawing.Design
Imports System.Windows.Forms.Design

''' <summary>
''' Settings for one data column, kept alongside the System.Data.DataColumn it wraps in
''' _baseColumn.
''' </summary>
Public Class DataCol
    Private _baseColumn As System.Data.DataColumn
    Private _isTemporary As Boolean
    Private _setting As ColumnProperties
    Private _caption As String
    Private _shortCaption As String
    Private _showInRecordGrid As BooleanEnum
    Private _recordRowHeight As Integer
    Private _allowEdit As Boolean
    Private _unique As Boolean
    Private _locked As Boolean
    Private _editMask As String
    Private _imeMode As BooleanEnum
    Private _autoDeleteAttachFile As BooleanEnum
    Private _autoCopyAttachFile As BooleanEnum
    Private _booleanFormat As String
    Private _dateTimeFormat As DateTimeFormatEnum
    Private _formatString As String
    Private _decimals As Integer
    Private _fixedDecimals As Boolean
    Private _thousandSeparator As Boolean
    Private _percentStyle As Boolean
    Private _numberFormat As String
    Private _showCurrencySymbol As Boolean
    Private _fixedDigits As Integer
    Private _currencySymbol As String
    Private _dataMapType As DataMapTypeEnum
    Private _imageMapType As ImageMapTypeEnum
    Private _textAlign As TextAlignEnum
    Private _textAlignFixed As TextAlignEnum
    Private _imageAndText As Boolean
    Private _dataMap As String
    Private _imageMap As String
    Private _dataMapTable As String
    Private _dataMapListColumns As String
    Private _dataMapValueColumn As String
    Private _dataMapListColumn As String
    Private _dataMapFilter As String
    Private _dataMapSort As String
    Private _comboList As String
    Private _displayMember As String
    Private _valueMember As String
    Private _dataSource As String
    Private _dataFilter As String
    Private _dataSort As String
    Private _allowEditValue As Boolean
    Private _autoComplete As Boolean
    Private _treeFile As String
    Private _treeReceiveCols As String
    Private _treeSourceTable As String
    Private _treeBuildCols As String
    Private _treeFilter As String
    Private _treeSourceCols As String
    Private _treeSeparateContent As Boolean
    ''' <summary>
    ''' Char fields hold exactly one character, so a separator longer than one character cannot
    ''' be stored here.
    ''' </summary>
    Private _treePathSeparator As Char
    Private _treeContentSeparator As Char
    Private _multiColumn As Boolean
    Private _columnWidth As Integer
    Private _dropDownWidth As Integer
    Private _dropDownHeight As Integer
    Private _maxDropDownItems As Integer
    Private _multiDataMap As String
    Private _multiDataMapAutoKeys As Boolean
    Private _multiDataMapDisplayCol As Integer
    Private _multiDataMapValueCol As Integer
    Private _extendColumnType As ExtendColumnTypeEnum
    Private _remote As Boolean
    Private _host As String
    Private _account As String
    Private _password As String
    Private _rootDir As String
    Private _ftpClient As FTPClient
    Private _utf8 As Boolean
    Private _fileFilter As String
    Private _defaultFolder As String
    Private _sourceFolder As String
    Private _usetBuildInEditor As Boolean
    Private _fileOption As Boolean
    Private _lastFolder As String
    Private _dockCaption As String
    Private _dockArea As DockAreaEnum
    Private _dockTitle As Boolean
    Private _autoHide As Boolean
    Private _showCaption As Boolean
    Private _allowClose As Boolean
    Private _customImage As String
    Private _autoOpen As Boolean
    Private _dataDictionary As IDictionary
    Private _imageDictionary As IDictionary
    Private _imageValues As String
    ''' <summary>
    ''' Friend fields can be read and reassigned by any code in this assembly, bypassing the
    ''' public members of the class.
    ''' </summary>
    Friend DefaultEditor As System.Windows.Forms.Control
    Friend TypeChanged As Boolean
    ''' <summary>
    ''' Dictionary(Of String, String) throws on Add with a duplicate key and on any lookup with
    ''' a Nothing key.
    ''' </summary>
    Friend CodeDictonary As Dictionary(Of String, String)

    Public Sub Recalc()

    End Sub

    Public Sub Recalc(ByVal row As DataRow)

    End Sub

    ''' <summary>
    ''' Write-only: the flag can be set through this property but never read back through it.
    ''' </summary>
    Public WriteOnly Property AutoComplete() As Boolean
        Set(ByVal value As Boolean)
            _autoComplete = value
        End Set
    End Property
End Class

''' <summary>
''' _Holder is Friend and starts as Nothing; this class does nothing to guarantee it is set
''' before use.
''' </summary>
Public Class PropertyBase
    Friend _Holder As ControlHolder

    ''' <summary>
    ''' 撤消或重做时为 True
    ''' </summary>
    Friend IsUndoRedo As Boolean

    Public Sub New()
    End Sub

    Public Sub New(ByVal h As ControlHolder)
        _Holder = h
    End Sub

    ''' <summary>
    ''' 名称: 控件宿主的名称
    ''' </summary>
    Public Overridable Property Name() As String
        Get
            Return _Holder.Name
        End Get
        Set(ByVal value As String)
            _Holder.Name = value
        End Set
    End Property

    ''' <summary>
    ''' 把属性的新值交给控件宿主记下
    ''' </summary>
    Protected Sub SetProperty(ByVal propertyName As String, ByVal value As Object)
        _Holder.OnPropertyValueChanged(propertyName, value, Nothing)
    End Sub
End Class

''' <summary>
''' Property-grid type editor. IWindowsFormsEditorService is the grid's service for showing
''' drop-down controls and modal dialogs, and EditorForm keeps the pop-up form.
''' </summary>
Friend Class CodeEditor
    Inherits UITypeEditor
    Private edSvc As IWindowsFormsEditorService
    Private EditorForm As CodeEditorForm

    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As UITypeEditorEditStyle
        Return UITypeEditorEditStyle.Modal
    End Function

    ''' <summary>
    ''' 在 CodeEditorForm 中编辑事件脚本；确定时返回新的 EventString，取消时返回原值。
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
        edSvc = provider.GetService(GetType(IWindowsFormsEditorService))
        If edSvc Is Nothing Then Return value
        If EditorForm Is Nothing Then EditorForm = New CodeEditorForm
        EditorForm.MyCodeEditor1.Editor.Text = If(value Is Nothing, "", value.ToString)
        If edSvc.ShowDialog(EditorForm) = DialogResult.OK Then Return New EventString(EditorForm.MyCodeEditor1.Editor.Text)
        Return value
    End Function
End Class
