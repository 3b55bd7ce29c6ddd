Option Compare Text

Partial Public Class CustomRecordGrid
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Name = "CustomRecordGrid"
    End Sub
End Class

Partial Public Class CustomTable
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Name = "CustomTable"
    End Sub
End Class

Partial Public Class CustomDrawer
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Name = "CustomDrawer"
    End Sub
End Class
