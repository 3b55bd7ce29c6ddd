Option Compare Text
''' <summary>
''' A main-window page: a C1MainPage, whose Table field holds the page's table.
''' </summary>
Public Class C1MainTablePage
    Inherits C1MainPage

End Class
