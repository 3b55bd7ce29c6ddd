Option Compare Text

Imports C1.Win.C1Input

Public Class BuildInDateEditor
    Inherits C1DateEdit

    Public WriteOnly Property ShowWeekNumbers() As Boolean
        Set(ByVal value As Boolean)
            Calendar.ShowWeekNumbers = value
        End Set
    End Property

    ''' <summary>
    ''' Columns by rows of months in the drop-down calendar. Size(2, 1) shows two months side by
    ''' side.
    ''' </summary>
    Public WriteOnly Property CalendarDimensions() As Size
        Set(ByVal value As Size)
            Calendar.CalendarDimensions = value
        End Set
    End Property

End Class
