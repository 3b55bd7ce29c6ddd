Option Compare Text
''' <summary>
''' Docking tab page carrying a Table reference in a Friend field.
''' </summary>
Public Class C1MainTablePage
    Inherits C1.Win.C1Command.C1DockingTabPage

#Region "内部定义变量"
    Friend Table As Table
#End Region

End Class
