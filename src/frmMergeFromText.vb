Option Compare Text
''' <summary>
''' Merge dialog; IgnorePrimaryKey, SkipExistRow or UpdateExistRow choose how matching rows are
''' handled.
''' </summary>
Friend Class frmMergeFromText
    ''' <summary>
    ''' Nothing until assigned, so set it before any merge.
    ''' </summary>
    Friend FileName As String

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
