<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private Sub InitializeComponent()
        Me.tabControl1 = New C1DockingTab
        Me.Grid = New FoxGrid
        Me.Chart = New C1.Win.C1Chart.C1Chart
        Me.SuspendLayout()
        '
        'tabControl1
        '
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabControl1.Location = New System.Drawing.Point(0, 0)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.Size = New System.Drawing.Size(800, 24)
        Me.tabControl1.TabIndex = 0
        '
        'Grid
        '
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.Location = New System.Drawing.Point(0, 24)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(800, 416)
        Me.Grid.TabIndex = 1
        '
        'Chart
        '
        Me.Chart.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Chart.Location = New System.Drawing.Point(0, 440)
        Me.Chart.Name = "Chart"
        Me.Chart.Size = New System.Drawing.Size(800, 160)
        Me.Chart.TabIndex = 2
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Chart)
        Me.Controls.Add(Me.tabControl1)
        Me.Name = "MainForm"
        Me.Text = "Evvivia"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents tabControl1 As C1DockingTab
    Friend WithEvents Grid As FoxGrid
    Friend WithEvents Chart As C1.Win.C1Chart.C1Chart
End Class
