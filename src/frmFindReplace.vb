Option Compare Text

Friend Class frmFindReplace


    Public WriteOnly Property IsReplaceWindow() As Boolean
        Set(ByVal value As Boolean)
            ' Height is 311 when true and 193 otherwise; the property has no getter.
            Me.Height = IIf(value, 311, 193)
        End Set
    End Property

    Private tbl As Table
    Private currentIndex As Integer
    ''' <summary>
    ''' Shared, so these values are common to every instance of this form.
    ''' </summary>
    Private Shared MatchModeValue As Integer
    Private Shared ReplaceModeValue As Integer
    Private Shared CaseSensitiveValue As Boolean

    Private Sub ContentFind_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' A change to the search text, column, match mode or case setting resets currentIndex to
        ' -1.
        currentIndex = -1
    End Sub


    Private Sub ColList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        currentIndex = -1
    End Sub

    Private Sub MatchMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        currentIndex = -1
    End Sub

    Private Sub CaseSensitive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        currentIndex = -1
    End Sub

    Private nameMap As Dictionary(Of String, String)
End Class
