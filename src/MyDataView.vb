' Extends BindingSource with bookkeeping for one view in a parent and child arrangement. It stores
' role flags for child, parent and main, a parent view, a DataRelation, a base DataView, a name,
' and filter and sort text with their mode flags. Roles, parent and relation can only be read
' through Friend properties, while name, filter, sort and Ready can only be written.
Option Compare Text

Public Class MyDataView
    Inherits System.Windows.Forms.BindingSource

    Private _ParentView As MyDataView
    Private _IsChild As Boolean
    Private _IsParent As Boolean
    Private _IsMain As Boolean
    Private _ViewName As String
    Private _BaseView As DataView
    Private _Relation As DataRelation
    Private _FilterString As String
    Private _InFilterMode As Boolean
    Private _InSortMode As Boolean
    Private _SortString As String
    ''' <summary>
    ''' Ready is a Friend field and can be written directly as well as through the write-only Ready
    ''' property. Neither path starts any other action.
    ''' </summary>
    Friend _Ready As Boolean

    Friend WriteOnly Property Ready() As Boolean
        Set(ByVal value As Boolean)
            _Ready = value
        End Set
    End Property

    Friend ReadOnly Property IsChild() As Boolean
        Get
            Return _IsChild
        End Get
    End Property

    Friend ReadOnly Property IsParent() As Boolean
        Get
            Return _IsParent
        End Get
    End Property

    Friend ReadOnly Property IsMain() As Boolean
        Get
            Return _IsMain
        End Get
    End Property

    Friend ReadOnly Property ParentView() As MyDataView
        Get
            Return _ParentView
        End Get
    End Property

    Friend WriteOnly Property ViewName() As String
        Set(ByVal value As String)
            _ViewName = value
        End Set
    End Property

    Friend ReadOnly Property Relation() As DataRelation
        Get
            Return _Relation
        End Get
    End Property

    ''' <summary>
    ''' Writes straight to BindingSource.Filter, so it filters the bound list if that list supports
    ''' filtering. FilterString, by contrast, only records its text in _FilterString.
    ''' </summary>
    Friend WriteOnly Property BaseFilter() As String
        Set(ByVal value As String)
            MyBase.Filter = value
        End Set
    End Property

    Friend WriteOnly Property FilterString() As String
        Set(ByVal value As String)
            _FilterString = value
        End Set
    End Property

    Private WriteOnly Property InFilterMode() As Boolean
        Set(ByVal value As Boolean)
            _InFilterMode = value
        End Set
    End Property

    ''' <summary>
    ''' SortString is Public, while the other setters are Friend, so code outside the assembly can
    ''' set it. It only stores the text and does not change BindingSource.Sort.
    ''' </summary>
    Public WriteOnly Property SortString() As String
        Set(ByVal value As String)
            _SortString = value
        End Set
    End Property

    Private WriteOnly Property InSortMode() As Boolean
        Set(ByVal value As Boolean)
            _InSortMode = value
        End Set
    End Property
End Class
