' A BuildinDateLongTimeEditor that differs only by hiding its drop-down button at construction.
Option Compare Text

Imports C1.Win.C1Input
Imports System.Windows.Forms

Public Class BuildinSimpleDateLongTimeEditor
    Inherits BuildinDateLongTimeEditor
    Public Sub New()
        MyBase.new()
        MyBase.ShowDropDownButton = False


    End Sub


End Class
