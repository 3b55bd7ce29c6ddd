''' <summary>
''' Extends BindingSource with fields for a parent RelatedDataView, a base DataView, a DataRelation,
''' filter and sort strings and mode flags; only _loadingFlag is Friend.
''' </summary>
Friend Class RelatedDataView
    Inherits BindingSource

    Private _ParentView As RelatedDataView
    Private _IsCopy As Boolean
    Private _IsChild As Boolean
    Private _IsParent As Boolean
    Private _ViewName As String
    Private _BaseView As DataView
    Private _Relation As DataRelation
    Private _BaseFilter As String
    Private _InFilterMode As Boolean
    Private _InSortMode As Boolean
    Private _SortString As String
    Friend _loadingFlag As Boolean
End Class
