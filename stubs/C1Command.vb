' Stand-in for the ComponentOne C1Command library (namespace C1.Win.C1Command).
' It holds only the types and members the program calls, built on the nearest Windows Forms
' controls so that they show and edit under Mono.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    ''' <summary>
    ''' Tab strip styles. Default is the multi-line strip.
    ''' </summary>
    Public Enum TabStyleEnum
        [Default]
        SingleLine
    End Enum

    ''' <summary>
    ''' Direction of the tab captions.
    ''' </summary>
    Public Enum TabTextDirectionEnum
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' Placement of a tab's image against its caption.
    ''' </summary>
    Public Enum ButtonLayoutEnum
        ContentLeftOfText
    End Enum

    ''' <summary>
    ''' A tab control. Its appearance members read the state of the underlying TabControl.
    ''' </summary>
    Public Class C1DockingTab
        Inherits TabControl

        ''' <summary>
        ''' False when the strip is shrunk to hide the tabs (fixed size of at most one pixel).
        ''' </summary>
        Public ReadOnly Property ShowTabs() As Boolean
            Get
                Return Not (Me.SizeMode = TabSizeMode.Fixed AndAlso (Me.ItemSize.Width <= 1 OrElse Me.ItemSize.Height <= 1))
            End Get
        End Property

        Public ReadOnly Property TabAlignment() As System.Windows.Forms.TabAlignment
            Get
                Return Me.Alignment
            End Get
        End Property

        ''' <summary>
        ''' The TabControl centres each caption in its tab.
        ''' </summary>
        Public ReadOnly Property TextAlignment() As StringAlignment
            Get
                Return StringAlignment.Center
            End Get
        End Property

        Public ReadOnly Property TabStyle() As TabStyleEnum
            Get
                Return If(Me.Multiline, TabStyleEnum.Default, TabStyleEnum.SingleLine)
            End Get
        End Property

        ''' <summary>
        ''' Tabs on the left or right side carry vertical captions.
        ''' </summary>
        Public ReadOnly Property TextDirection() As TabTextDirectionEnum
            Get
                If Me.Alignment = System.Windows.Forms.TabAlignment.Left OrElse Me.Alignment = System.Windows.Forms.TabAlignment.Right Then Return TabTextDirectionEnum.Vertical
                Return TabTextDirectionEnum.Horizontal
            End Get
        End Property

        ''' <summary>
        ''' The TabControl draws a tab's image to the left of its caption.
        ''' </summary>
        Public ReadOnly Property TabLayout() As ButtonLayoutEnum
            Get
                Return ButtonLayoutEnum.ContentLeftOfText
            End Get
        End Property

        ''' <summary>
        ''' Every caption, the selected one included, is drawn in the control's font.
        ''' </summary>
        Public ReadOnly Property SelectedTabBold() As Boolean
            Get
                Return Me.Font.Bold
            End Get
        End Property

        ''' <summary>
        ''' Gap between the first two tabs, measured along the strip.
        ''' </summary>
        Public ReadOnly Property TabsSpacing() As Integer
            Get
                If Me.TabCount < 2 Then Return 0
                If Me.TextDirection = TabTextDirectionEnum.Vertical Then Return Me.GetTabRect(1).Top - Me.GetTabRect(0).Bottom
                Return Me.GetTabRect(1).Left - Me.GetTabRect(0).Right
            End Get
        End Property

        ''' <summary>
        ''' Offset of the first tab from the start of the strip.
        ''' </summary>
        Public ReadOnly Property Indent() As Integer
            Get
                If Me.TabCount = 0 Then Return 0
                If Me.TextDirection = TabTextDirectionEnum.Vertical Then Return Me.GetTabRect(0).Top
                Return Me.GetTabRect(0).Left
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A page of a C1DockingTab.
    ''' </summary>
    Public Class C1DockingTabPage
        Inherits TabPage
    End Class

    ''' <summary>
    ''' A navigation bar: one page per panel, switched by its tabs.
    ''' </summary>
    Public Class C1NavBar
        Inherits TabControl

        Public ReadOnly Property Panels() As TabControl.TabPageCollection
            Get
                Return Me.TabPages
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A panel of a C1NavBar.
    ''' </summary>
    Public Class C1NavBarPanel
        Inherits TabPage
    End Class

    ''' <summary>
    ''' A bar of topics, shown as a panel.
    ''' </summary>
    Public Class C1TopicBar
        Inherits Panel
    End Class

    ''' <summary>
    ''' A dock area that holds docking tabs.
    ''' </summary>
    Public Class C1CommandDock
        Inherits Panel
    End Class

    ''' <summary>
    ''' A context menu component.
    ''' </summary>
    Public Class C1ContextMenu
        Inherits ContextMenu
    End Class

    ''' <summary>
    ''' Holder of the commands of a form.
    ''' </summary>
    Public Class C1CommandHolder
        Inherits Component
    End Class

    ''' <summary>
    ''' A command.
    ''' </summary>
    Public Class C1Command
        Inherits Component

        Public Property Name As String
        Public Property Text As String
        Public Property ToolTipText As String
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Property Image As Image
        Public Property Checked As Boolean
        Public Property CheckAutoToggle As Boolean
    End Class

    ''' <summary>
    ''' A command that opens a submenu.
    ''' </summary>
    Public Class C1CommandMenu
        Inherits C1Command

        Public ReadOnly Property CommandLinks As New C1CommandLinks
    End Class

    ''' <summary>
    ''' The link that places a command in a menu.
    ''' </summary>
    Public Class C1CommandLink
        Inherits Component

        Public Property Command As C1Command
        ''' <summary>
        ''' True draws a separator line before the link.
        ''' </summary>
        Public Property Delimiter As Boolean
    End Class

    ''' <summary>
    ''' The links of a menu.
    ''' </summary>
    Public Class C1CommandLinks
        Inherits System.Collections.ObjectModel.Collection(Of C1CommandLink)
    End Class

End Namespace
