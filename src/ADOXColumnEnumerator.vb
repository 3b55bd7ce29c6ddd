' Part of an enumerator over an ADOXColumns collection, where curI tracks the current position and
' Reset rewinds it.
Imports ADOX

Partial Friend Class ADOXColumnEnumerator
    Implements System.Collections.Generic.IEnumerator(Of ADOXColumn)

#Region "Define variables"
    Private myColumns As ADOXColumns
    ''' <summary>
    ''' The value -1 means the enumerator is positioned before the first column, so the first move
    ''' brings it to index 0.
    ''' </summary>
    Private curI As Integer = -1
#End Region

#Region "Define sub"
    Friend Sub Reset() Implements System.Collections.IEnumerator.Reset
        curI = -1
    End Sub

    ''' <summary>
    ''' Delegates to the Boolean overload and then stops the finalizer from running, so cleanup
    ''' happens only once.
    ''' </summary>
    Friend Sub Dispose() Implements System.IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
