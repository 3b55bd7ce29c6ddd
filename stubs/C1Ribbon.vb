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

        Private ReadOnly _tabs As RibbonTabCollection

        Public Sub New()
            _tabs = New RibbonTabCollection(Me)
        End Sub

        ''' <summary>
        ''' The tabs; adding one adds its page.
        ''' </summary>
        Public ReadOnly Property Tabs() As RibbonTabCollection
            Get
                Return _tabs
            End Get
        End Property

        ''' <summary>
        ''' The application menu, the quick access toolbar and the configuration toolbar; the form
        ''' that carries the ribbon places them.
        ''' </summary>
        Public ReadOnly Property ApplicationMenu() As New RibbonApplicationMenu
        Public ReadOnly Property Qat() As New RibbonQat
        Public ReadOnly Property ConfigToolBar() As New RibbonConfigToolBar
    End Class

    ''' <summary>
    ''' A ribbon tab, shown as a tab page whose groups stand side by side.
    ''' </summary>
    Public Class RibbonTab
        Inherits TabPage

        Private ReadOnly _groups As RibbonGroupCollection

        Public Sub New()
            Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .WrapContents = False}
            Controls.Add(flow)
            _groups = New RibbonGroupCollection(flow)
        End Sub

        Public ReadOnly Property Groups() As RibbonGroupCollection
            Get
                Return _groups
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A ribbon group, shown as a group box holding a tool strip of its items.
    ''' </summary>
    Public Class RibbonGroup
        Inherits GroupBox

        Private ReadOnly _items As RibbonItemCollection

        Public Sub New()
            Dim strip As New ToolStrip With {.Dock = DockStyle.None, .Location = New Point(3, 18), .GripStyle = ToolStripGripStyle.Hidden, .CanOverflow = False}
            Controls.Add(strip)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            _items = New RibbonItemCollection(strip.Items)
        End Sub

        Public ReadOnly Property Items() As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property

        ''' <summary>
        ''' A group is at least as wide as its caption, also while it has no items.
        ''' </summary>
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MinimumSize = New Size(TextRenderer.MeasureText(Text, Font).Width + 16, 0)
            MyBase.OnTextChanged(e)
        End Sub
    End Class

    ''' <summary>
    ''' The button that opens the application menu.
    ''' </summary>
    Public Class RibbonApplicationMenu
        Inherits ToolStripDropDownButton

        Private ReadOnly _items As RibbonItemCollection

        Public Sub New()
            _items = New RibbonItemCollection(DropDownItems)
        End Sub

        Public ReadOnly Property Items() As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The bar of configuration buttons.
    ''' </summary>
    Public Class RibbonConfigToolBar
        Inherits ToolStrip

        Private ReadOnly _items As RibbonItemCollection

        Public Sub New()
            MyBase.New()
            _items = New RibbonItemCollection(MyBase.Items)
        End Sub

        Public Shadows ReadOnly Property Items() As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The quick access toolbar.
    ''' </summary>
    Public Class RibbonQat
        Inherits ToolStrip

        Private ReadOnly _items As RibbonItemCollection

        Public Sub New()
            MyBase.New()
            _items = New RibbonItemCollection(MyBase.Items)
        End Sub

        Public Shadows ReadOnly Property Items() As RibbonItemCollection
            Get
                Return _items
            End Get
        End Property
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
    ''' The tabs of a ribbon. Made with a ribbon, adding or removing a tab adds or removes its page.
    ''' </summary>
    Public Class RibbonTabCollection
        Inherits System.Collections.ObjectModel.Collection(Of TabPage)

        Private ReadOnly _owner As TabControl

        Public Sub New()
        End Sub

        Friend Sub New(ByVal owner As TabControl)
            _owner = owner
        End Sub

        ''' <summary>
        ''' The tab of this name (case ignored), or Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As TabPage
            Get
                Return Me.FirstOrDefault(Function(t) String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TabPage)
            MyBase.InsertItem(index, item)
            If _owner IsNot Nothing Then _owner.TabPages.Insert(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            If _owner IsNot Nothing Then _owner.TabPages.Remove(Me(index))
            MyBase.RemoveItem(index)
        End Sub
    End Class

    ''' <summary>
    ''' The groups of a ribbon tab, each shown as a group box. Made with a tab, adding a group shows it.
    ''' </summary>
    Public Class RibbonGroupCollection
        Inherits System.Collections.ObjectModel.Collection(Of GroupBox)

        Private ReadOnly _owner As Control

        Public Sub New()
        End Sub

        Friend Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        ''' <summary>
        ''' The group of this name (case ignored), or Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As GroupBox
            Get
                Return Me.FirstOrDefault(Function(g) String.Equals(g.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GroupBox)
            MyBase.InsertItem(index, item)
            If _owner IsNot Nothing Then
                _owner.Controls.Add(item)
                _owner.Controls.SetChildIndex(item, index)
            End If
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            If _owner IsNot Nothing Then _owner.Controls.Remove(Me(index))
            MyBase.RemoveItem(index)
        End Sub
    End Class

    ''' <summary>
    ''' The items of a group or bar. Made with one, adding or removing an item adds or removes it there.
    ''' </summary>
    Public Class RibbonItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ToolStripItem)

        Private ReadOnly _owner As ToolStripItemCollection

        Public Sub New()
        End Sub

        Friend Sub New(ByVal owner As ToolStripItemCollection)
            _owner = owner
        End Sub

        ''' <summary>
        ''' The item of this name (case ignored), or Nothing.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ToolStripItem
            Get
                Return Me.FirstOrDefault(Function(i) String.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As ToolStripItem)
            MyBase.InsertItem(index, item)
            If _owner IsNot Nothing Then _owner.Insert(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            If _owner IsNot Nothing Then _owner.Remove(Me(index))
            MyBase.RemoveItem(index)
        End Sub
    End Class

End Namespace
