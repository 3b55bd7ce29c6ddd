' Holds the project's DataTable objects in a Dictionary keyed by name. Callers read them by name,
' by position or through For Each, while only Friend code adds them, and an unknown name yields
' Nothing rather than an exception. Option Compare Text does not reach the Dictionary's default
' comparer, so "Orders" and "orders" are different keys.
Option Compare Text
Partial Public Class DataTableCollection
    Implements IEnumerable(Of DataTable)

    Private _tables As Dictionary(Of String, DataTable)
    Private _allowEdit As Boolean
    Friend Sub New()
        _tables = New Dictionary(Of String, DataTable)()
    End Sub
    Default Public ReadOnly Property Item(ByVal name As String) As DataTable
        Get
            If _tables.ContainsKey(name) Then
                Return _tables.Item(name)
            End If
            Return Nothing
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal index As Int32) As DataTable
        Get
            ' ValueCollection has no indexer, so ElementAt walks the values in dictionary order;
            ' an index outside 0 to Count-1 throws ArgumentOutOfRangeException.
            Return _tables.Values.ElementAt(index)
        End Get
    End Property
    Friend Sub Add(ByVal name As String, ByVal table As DataTable)
        ' A duplicate name throws ArgumentException.
        _tables.Add(name, table)
    End Sub
    Public ReadOnly Property Count() As Int32
        Get
            Return _tables.Count
        End Get
    End Property
    Public Function GetEnumerator() As IEnumerator(Of DataTable) Implements System.Collections.Generic.IEnumerable(Of DataTable).GetEnumerator
        Return Me._tables.Values.GetEnumerator
    End Function
    Private Function GetNonGenericEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return CType(Me, Global.System.Collections.Generic.IEnumerable(Of Global.Evvivia.DataTable)).GetEnumerator
    End Function
    Public Property AllowEdit() As Boolean
        Get
            Return Me._allowEdit
        End Get
        Set(ByVal value As Boolean)
            Me._allowEdit = value
        End Set
    End Property

End Class
