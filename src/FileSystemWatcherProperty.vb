' Describes a file-watching control in a property grid on behalf of a ControlHolder. Attributes
' set each entry's category, display name, order and editor: a folder picker for the path,
' NotifyFilterEditor for the watched attributes, and CodeEditor for event handlers. Most setters
' only store the value in a private field. Left and Top are hidden from the grid and write
' straight to the holder's position. The four event properties are flagged with IsEventProperty
' and hold EventString values.
Option Compare Text

Imports System.ComponentModel
Imports System.IO

''' <summary>
''' Silences the code-analysis rule about internal classes that appear never to be instantiated.
''' </summary>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1812:AvoidUninstantiatedInternalClasses")> _
Friend Class FileSystemWatcherProperty
    Inherits PropertyBase


#Region "原生属性"
    Dim _Filter As String
    ''' <summary>
    ''' Takes a wildcard pattern such as "*.TXT" as shown in the description; the value is stored as
    ''' given.
    ''' </summary>
    <Category("行为"), _
        Description("指定要监视文件的类型，例如要监视文本文件，可将此属性设为： *.TXT"), _
        MergableProperty(True), _
        DisplayName("文件类型"), PropertyOrder(4)> _
    Public WriteOnly Property Filter() As String
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property

    Dim _Path As String
    ''' <summary>
    ''' Edited through FolderSelector, so the grid offers a folder picker instead of free text only.
    ''' </summary>
    <Category("行为"), Editor(GetType(FolderSelector), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("指定要监视的目录的路径"), _
    MergableProperty(True), DisplayName("监视目录"), PropertyOrder(2)> _
    Public WriteOnly Property Path() As String
        Set(ByVal value As String)
            _Path = value
        End Set
    End Property

    Dim _NotifyFilter As NotifyFilters
    ''' <summary>
    ''' NotifyFilters is a flags enum, so several attributes can be combined in one value;
    ''' NotifyFilterEditor supplies the grid editor.
    ''' </summary>
    <Category("行为"), Editor(GetType(NotifyFilterEditor), GetType(System.Drawing.Design.UITypeEditor)), _
    Description("指定要监视目录和文件的哪些属性"), MergableProperty(True), _
    DisplayName("监视内容"), PropertyOrder(3)> _
    Public WriteOnly Property NotifyFilter() As NotifyFilters
        Set(ByVal value As NotifyFilters)
            _NotifyFilter = value
        End Set
    End Property

    Dim _IncludeSubdirectories As Boolean
    ''' <summary>
    ''' DefaultValue(False) lets the grid treat False as the unchanged default when showing and
    ''' resetting the value.
    ''' </summary>
    <Category("行为"), DefaultValue(False), _
    MergableProperty(True), _
    DisplayName("包括子目录"), PropertyOrder(5)> _
    Public WriteOnly Property IncludeSubdirectories() As Boolean
        Set(ByVal value As Boolean)
            _IncludeSubdirectories = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Hands the holder to PropertyBase; Left and Top below write through the inherited _Holder.
    ''' </summary>
    Public Sub New(ByVal h As ControlHolder)
        MyBase.New(h)
    End Sub

#Region "重定义的属性"
    ''' <summary>
    ''' Hidden from the grid; position changes go to the holder immediately instead of being stored
    ''' here.
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property Left() As Integer
        Set(ByVal Value As Integer)
            Me._Holder.Left = Value
        End Set
    End Property

    <Browsable(False)> _
    Public WriteOnly Property Top() As Integer
        Set(ByVal Value As Integer)
            Me._Holder.Top = Value
        End Set
    End Property

#End Region

#Region "事件"
    Dim _Changed As EventString
    ''' <summary>
    ''' Each event property holds an EventString edited in CodeEditor, and IsEventProperty marks it
    ''' as an event entry under the "事件" category.
    ''' </summary>
    <IsEventProperty(True), _
        Category("事件"), PropertyOrder(1), _
        Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        Description("当更改指定 Path 中的文件和目录时发生")> _
    Public WriteOnly Property Changed() As EventString
        Set(ByVal Value As EventString)
            _Changed = Value
        End Set
    End Property

    Dim _Created As EventString
    ''' <summary>
    ''' Same pattern as Changed, for creation of files or directories.
    ''' </summary>
    <IsEventProperty(True), _
        Category("事件"), PropertyOrder(1), _
        Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        Description("当在指定 Path 中创建文件和目录时发生")> _
    Public WriteOnly Property Created() As EventString
        Set(ByVal Value As EventString)
            _Created = Value
        End Set
    End Property

    Dim _Deleted As EventString
    ''' <summary>
    ''' Same pattern as Changed, for deletion.
    ''' </summary>
    <IsEventProperty(True), _
        Category("事件"), PropertyOrder(1), _
        Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        Description("删除指定 Path 中的文件或目录时发生")> _
    Public WriteOnly Property Deleted() As EventString
        Set(ByVal Value As EventString)
            _Deleted = Value
        End Set
    End Property

    Dim _Renamed As EventString
    ''' <summary>
    ''' Same pattern as Changed, for renaming.
    ''' </summary>
    <IsEventProperty(True), _
        Category("事件"), PropertyOrder(1), _
        Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor)), _
        Description("重命名指定 Path 中的文件或目录时发生")> _
    Public WriteOnly Property Renamed() As EventString
        Set(ByVal Value As EventString)
            _Renamed = Value
        End Set
    End Property

#End Region


End Class
