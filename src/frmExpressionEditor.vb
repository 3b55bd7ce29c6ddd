Option Compare Text
Imports C1.Win.C1FlexGrid

Friend Class frmExpressionEditor
    ''' <summary>
    ''' Qualified with System.Data because DataTable alone can bind to another type here.
    ''' </summary>
    Dim Dt As System.Data.DataTable
    Dim Col As System.Data.DataColumn
End Class
