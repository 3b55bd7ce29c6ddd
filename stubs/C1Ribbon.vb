' Stand-in for the ComponentOne C1Ribbon library (namespace C1.Win.C1Ribbon).
' It holds only the types the program names, built on the nearest Windows Forms pieces: the
' ribbon is a tab control, its bars are tool strips and its items are tool strip items.

Namespace C1.Win.C1Ribbon

    ''' <summary>
    ''' A form that carries a ribbon.
    ''' </summary>
    Public Class C1RibbonForm
        Inherits Form
    End Class

    ''' <summary>
    ''' The ribbon, shown as plain tabs.
    ''' </summary>
    Public Class C1Ribbon
        Inherits TabControl
    End Class

    ''' <summary>
    ''' The button that opens the application menu.
    ''' </summary>
    Public Class RibbonApplicationMenu
        Inherits ToolStripDropDownButton
    End Class

    ''' <summary>
    ''' The bar of configuration buttons.
    ''' </summary>
    Public Class RibbonConfigToolBar
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    ''' <summary>
    ''' The quick access toolbar.
    ''' </summary>
    Public Class RibbonQat
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Public Class RibbonButton
        Inherits ToolStripButton
    End Class

    Public Class RibbonTextBox
        Inherits ToolStripTextBox
    End Class

    Public Class RibbonSeparator
        Inherits ToolStripSeparator
    End Class

    ''' <summary>
    ''' The tabs of a ribbon.
    ''' </summary>
    Public Class RibbonTabCollection
        Inherits System.Collections.ObjectModel.Collection(Of TabPage)
    End Class

    ''' <summary>
    ''' The groups of a ribbon tab, each shown as a group box.
    ''' </summary>
    Public Class RibbonGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of GroupBox)
    End Class

    ''' <summary>
    ''' The items of a group or bar.
    ''' </summary>
    Public Class RibbonItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ToolStripItem)
    End Class

End Namespace
