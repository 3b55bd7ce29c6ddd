''' <summary>
''' This class holds the join settings for a query. Every property is write-only, and each field
''' starts at Nothing or False.
''' </summary>
Public Class JoinTableProperty
    Private _BaseTable As String
    Private _LinkTables As String
    Private _Columns As String
    Private _Filter As String
    Private _Order As String
    Private _Top As String
    Private _Distinct As Boolean

    Public Sub New()
    End Sub

    Public WriteOnly Property BaseTable() As String
        Set(ByVal value As String)
            _BaseTable = value
        End Set
    End Property

    Public WriteOnly Property LinkTables() As String
        Set(ByVal value As String)
            _LinkTables = value
        End Set
    End Property

    Public WriteOnly Property Columns() As String
        Set(ByVal value As String)
            _Columns = value
        End Set
    End Property

    ''' <summary>
    ''' The filter and order texts are stored verbatim, without any check.
    ''' </summary>
    Public WriteOnly Property Filter() As String
        Set(ByVal value As String)
            _Filter = value
        End Set
    End Property

    Public WriteOnly Property Order() As String
        Set(ByVal value As String)
            _Order = value
        End Set
    End Property

    ''' <summary>
    ''' Top is held as text and is not parsed here, so a non-numeric value is accepted when it is
    ''' set.
    ''' </summary>
    Public WriteOnly Property Top() As String
        Set(ByVal value As String)
            _Top = value
        End Set
    End Property

    Public WriteOnly Property Distinct() As Boolean
        Set(ByVal value As Boolean)
            _Distinct = value
        End Set
    End Property

End Class
