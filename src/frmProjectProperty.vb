Friend Class frmProjectProperty

    Dim CurrentProperty As ProjectProperty

    ''' <summary>
    ''' Set by edits in PropertyGrid1; only grids 1 and 3 track changes.
    ''' </summary>
    Dim Grid1Changed As Boolean
    Dim Grid3Changed As Boolean


    ''' <summary>
    ''' Runs on every close, whichever button or action closed the form, so SaveProperties is
    ''' reached each time.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closing
        Call SaveProperties()
    End Sub

    ''' <summary>
    ''' 属性有改动时，把所设属性存为当前项目的属性
    ''' </summary>
    Private Sub SaveProperties()
        If Grid1Changed OrElse Grid3Changed Then CurrentProjectProperty = CurrentProperty
    End Sub


    Private Sub PropertyGrid1_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid1.PropertyValueChanged
        Grid1Changed = True
    End Sub

    Private Sub PropertyGrid3_PropertyValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles PropertyGrid3.PropertyValueChanged
        Grid3Changed = True
    End Sub

End Class
