' Declares a My.Resources module whose only settable member is a write-only resource culture. It
' also declares GridAppearance, which holds grid display settings. These cover row-header text
' colors by row state, grid line layout and color, and back and fore colors for highlight, fixed,
' selected-header, alternate, frozen, focus, modified, current, grand-total and subtotal-level
' cells. It also has flags for the lock and sort icons. Of GridAppearance's settings, only
' ShowSortIcon can be set.
Imports System.ComponentModel

Namespace My.Resources
    ''' <summary>
    ''' HideModuleName lets callers reach members as My.Resources.Name without the module name, and
    ''' DebuggerNonUserCode makes the debugger step over this module.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName(), _
     Global.System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCode()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        ''' <summary>
        ''' Stays Nothing until Culture is assigned.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        ''' <summary>
        ''' EditorBrowsable Advanced keeps this property out of IntelliSense unless advanced members
        ''' are shown.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)> _
        Friend WriteOnly Property Culture() As Global.System.Globalization.CultureInfo
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
    End Module
End Namespace

Public Class GridAppearance
    Private _ShowLineNumber As Boolean
    ''' <summary>
    ''' Row-header text colors are kept per state: unchanged, added and modified, each with a
    ''' separate locked variant.
    ''' </summary>
    Private _UnchangedRowHeaderForeColor As Color
    Private _AddedRowHeaderForeColor As Color
    Private _ModifiedRowHeaderForeColor As Color
    Private _LockedRowHeaderForeColor As Color
    Private _LockedAddedRowHeaderForeColor As Color
    Private _LockedModifiedRowHeaderForeColor As Color
    Private _GridLineDirection As GridLineDirectionEnum
    Private _GridColor As Color
    Private _GridStyle As GridStyleEnum
    Private _GridWidth As GridWidthEnum
    Private _BackColor As Color
    Private _ForeColor As Color
    Private _HighlightBackColor As Color
    Private _HighlightForeColor As Color
    Private _FixedBackColor As Color
    Private _FixedForeColor As Color
    Private _SelectedHeaderBackColor As Color
    Private _SelectedHeaderForeColor As Color
    Private _AlterRowBackColor As Color
    Private _AlterRowForeColor As Color
    Private _FrozenBackColor As Color
    Private _FrozenForeColor As Color
    Private _FocusBackColor As Color
    Private _FocusForeColor As Color
    Private _ModifiedCellBackColor As Color
    Private _ModifiedCellForeColor As Color
    Private _CurrentRowBackColor As Color
    Private _CurrentRowForeColor As Color
    Private _GrandTotalBackColor As Color
    Private _GrandTotalForeColor As Color
    ''' <summary>
    ''' Subtotal levels 0 to 5 each have a back and fore color pair; the level 5 fore color is
    ''' declared further down, after the icon flags.
    ''' </summary>
    Private _Subtotal0BackColor As Color
    Private _Subtotal0ForeColor As Color
    Private _Subtotal1BackColor As Color
    Private _Subtotal1ForeColor As Color
    Private _Subtotal2BackColor As Color
    Private _Subtotal2ForeColor As Color
    Private _Subtotal3BackColor As Color
    Private _Subtotal3ForeColor As Color
    Private _Subtotal4BackColor As Color
    Private _Subtotal4ForeColor As Color
    Private _Subtotal5BackColor As Color
    Private _ShowLockTableIcon As Boolean
    Private _ShowLockColumnIcon As Boolean
    Private _ShowLockRowIcon As Boolean
    Private _ShowSortIcon As Boolean
    Private _Subtotal5ForeColor As Color
    ''' <summary>
    ''' Back color for empty space, kept apart from the cell BackColor.
    ''' </summary>
    Private _EmptyBackColor As Color
    Private _UserStyle As String

    ''' <summary>
    ''' DefaultValue(True) only tells a property grid which value counts as the default, for bolding
    ''' and reset. It does not initialize the field, which starts as False.
    ''' </summary>
    <DisplayName("显示排序标记"), Category("外观"), DefaultValue(True), PropertyOrder(13)> _
    Public WriteOnly Property ShowSortIcon() As Boolean
        Set(ByVal value As Boolean)
            _ShowSortIcon = value
        End Set
    End Property
End Class
