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
    ''' A tab control. Its appearance members read and write the underlying TabControl; what it cannot show is kept.
    ''' </summary>
    Public Class C1DockingTab
        Inherits TabControl

        ''' <summary>
        ''' False when the strip is shrunk to hide the tabs (fixed size of at most one pixel).
        ''' </summary>
        Public Property ShowTabs() As Boolean
            Get
                Return Not (Me.SizeMode = TabSizeMode.Fixed AndAlso (Me.ItemSize.Width <= 1 OrElse Me.ItemSize.Height <= 1))
            End Get
            Set(ByVal value As Boolean)
                Me.SizeMode = If(value, TabSizeMode.Normal, TabSizeMode.Fixed)
                If Not value Then Me.ItemSize = New Size(0, 1)
            End Set
        End Property

        Public Property TabAlignment() As System.Windows.Forms.TabAlignment
            Get
                Return Me.Alignment
            End Get
            Set(ByVal value As System.Windows.Forms.TabAlignment)
                Me.Alignment = value
            End Set
        End Property

        ''' <summary>
        ''' Kept only: the TabControl centres each caption in its tab.
        ''' </summary>
        Public Property TextAlignment() As StringAlignment = StringAlignment.Center

        Public Property TabStyle() As TabStyleEnum
            Get
                Return If(Me.Multiline, TabStyleEnum.Default, TabStyleEnum.SingleLine)
            End Get
            Set(ByVal value As TabStyleEnum)
                Me.Multiline = (value = TabStyleEnum.Default)
            End Set
        End Property

        ''' <summary>
        ''' Tabs on the left or right side carry vertical captions.
        ''' </summary>
        Public Property TextDirection() As TabTextDirectionEnum
            Get
                If Me.Alignment = System.Windows.Forms.TabAlignment.Left OrElse Me.Alignment = System.Windows.Forms.TabAlignment.Right Then Return TabTextDirectionEnum.Vertical
                Return TabTextDirectionEnum.Horizontal
            End Get
            Set(ByVal value As TabTextDirectionEnum)
                If value <> Me.TextDirection Then Me.Alignment = If(value = TabTextDirectionEnum.Vertical, System.Windows.Forms.TabAlignment.Left, System.Windows.Forms.TabAlignment.Top)
            End Set
        End Property

        ''' <summary>
        ''' Kept only: the TabControl draws a tab's image to the left of its caption.
        ''' </summary>
        Public Property TabLayout() As ButtonLayoutEnum = ButtonLayoutEnum.ContentLeftOfText

        ''' <summary>
        ''' Every caption, the selected one included, is drawn in the control's font.
        ''' </summary>
        Public Property SelectedTabBold() As Boolean
            Get
                Return Me.Font.Bold
            End Get
            Set(ByVal value As Boolean)
                Me.Font = New Font(Me.Font, If(value, Me.Font.Style Or FontStyle.Bold, Me.Font.Style And Not FontStyle.Bold))
            End Set
        End Property

        ''' <summary>
        ''' Gap between tabs. Kept only: the TabControl lays its tabs out itself.
        ''' </summary>
        Public Property TabsSpacing() As Integer

        ''' <summary>
        ''' Offset of the first tab from the start of the strip. Kept only, as TabsSpacing.
        ''' </summary>
        Public Property Indent() As Integer = 5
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
    ''' A context menu: a context menu strip whose entries are made from its command links each time it opens.
    ''' </summary>
    Public Class C1ContextMenu
        Inherits ContextMenuStrip

        Public ReadOnly Property CommandLinks As New C1CommandLinks

        Protected Overrides Sub OnOpening(ByVal e As CancelEventArgs)
            Items.Clear()
            AddLinks(Items, CommandLinks)
            MyBase.OnOpening(e)
        End Sub

        ''' <summary>
        ''' One menu entry a link, a separator before a link with Delimiter; a command menu's links become a submenu.
        ''' Clicking an entry invokes its command.
        ''' </summary>
        Private Shared Sub AddLinks(ByVal items As ToolStripItemCollection, ByVal links As C1CommandLinks)
            For Each link As C1CommandLink In links
                Dim command As C1Command = link.Command
                If link.Delimiter Then items.Add(New ToolStripSeparator)
                Dim entry As New ToolStripMenuItem(command.Text, command.Image) With {.Name = command.Name, .ToolTipText = command.ToolTipText,
                    .Enabled = command.Enabled, .Visible = command.Visible, .Checked = command.Checked}
                AddHandler entry.Click, Sub(sender, e) command.Invoke()
                If TypeOf command Is C1CommandMenu Then AddLinks(entry.DropDownItems, CType(command, C1CommandMenu).CommandLinks)
                items.Add(entry)
            Next
        End Sub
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

        ''' <summary>
        ''' Raised when the command is invoked, as by a click on its menu entry.
        ''' </summary>
        Public Event Click As EventHandler

        ''' <summary>
        ''' Invokes the command: toggles Checked when CheckAutoToggle is set, then raises Click.
        ''' </summary>
        Public Sub Invoke()
            If CheckAutoToggle Then Checked = Not Checked
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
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
