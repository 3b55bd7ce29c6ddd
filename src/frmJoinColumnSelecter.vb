Option Compare Text
''' <summary>
''' Drop-down form that lists linked columns in the tre tree view.
''' </summary>
Public Class frmJoinColumnSelecter

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "获取选中的值"
    ''' <summary>
    ''' False until set, since Boolean fields start False.
    ''' </summary>
    Friend Ready As Boolean

#End Region
End Class
