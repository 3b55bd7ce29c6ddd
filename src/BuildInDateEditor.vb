' A C1DateEdit that exposes its drop-down calendar's week-number display and month-grid dimensions
' through DateEditorInterface; both properties read and write Calendar directly and keep no state.
Option Compare Text

Imports C1.Win.C1Input

Public Class BuildInDateEditor
    Inherits C1DateEdit
    Implements DateEditorInterface

    Public Property ShowWeekNumbers() As Boolean Implements DateEditorInterface.ShowWeekNumbers
        Get
            Return Calendar.ShowWeekNumbers
        End Get
        Set(ByVal value As Boolean)
            Calendar.ShowWeekNumbers = value
        End Set
    End Property

    Public Property CalendarDimensions() As Size Implements DateEditorInterface.CalendarDimensions
        Get
            Return Calendar.CalendarDimensions
        End Get
        Set(ByVal value As Size)
            Calendar.CalendarDimensions = value
        End Set
    End Property

End Class
