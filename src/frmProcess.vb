''' <summary>
''' A form that exposes one write-only property, which sets Label1's text.
''' </summary>
Friend Class frmProcess
    Friend WriteOnly Property Message() As String
        Set(ByVal value As String)
            Label1.Text = value

        End Set
    End Property

End Class
