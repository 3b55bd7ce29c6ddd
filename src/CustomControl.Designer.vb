Option Compare Text

Partial Public Class CustomRecordGrid
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Grid = New Evvivia.RecordGrid()
        Me.Tabs = New C1.Win.C1Command.C1DockingTab()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.Name = "Grid"
        Me.Grid.TabIndex = 0
        '
        'Tabs
        '
        Me.Tabs.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Tabs.Name = "Tabs"
        Me.Tabs.Size = New System.Drawing.Size(150, 75)
        Me.Tabs.TabIndex = 1
        Me.Tabs.Visible = False
        '
        'CustomRecordGrid
        '
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Tabs)
        Me.Name = "CustomRecordGrid"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Grid As Evvivia.RecordGrid
    Friend WithEvents Tabs As C1.Win.C1Command.C1DockingTab
End Class

Partial Public Class CustomTable
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Grid = New Evvivia.RecordGrid()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.Name = "Grid"
        Me.Grid.TabIndex = 0
        '
        'CustomTable
        '
        Me.Controls.Add(Me.Grid)
        Me.Name = "CustomTable"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents Grid As Evvivia.RecordGrid
End Class

Partial Public Class CustomDrawer
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        '
        'CustomDrawer
        '
        Me.Name = "CustomDrawer"
        Me.ResumeLayout(False)
    End Sub
End Class
