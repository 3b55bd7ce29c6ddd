Option Compare Text
Friend Class frmModiDataColumn

    Private col As DataCol
    Private dt As DataTable

    ''' <summary>
    ''' Friend fields are readable and writable by any class in this assembly.
    ''' </summary>
    Friend IsAdox As Boolean
    Friend AdoxType As ColumnDataTypeEnum
    Friend MaxLength As Integer

    Friend OldAdoxType As ColumnDataTypeEnum
    Friend OldMaxLength As Integer

    Friend ColName As String

    Friend ColCaption As String
    Friend OldColName As String
    Friend OldColCaption As String


    ''' <summary>
    ''' On a form shown with ShowDialog, setting DialogResult closes it without calling Close.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
