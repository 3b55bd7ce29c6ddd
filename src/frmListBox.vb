Option Compare Text
Imports C1.Win.C1Input
''' <summary>
''' Drop-down form offering a fixed list of values in one ListBox.
''' </summary>
Public Class frmListBox

    ''' <summary>
    ''' The ListBox stays Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
