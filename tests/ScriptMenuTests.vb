Imports System.Reflection
Imports Evvivia
Imports C1.Win.C1Command

''' <summary>
''' Builds real C1 menu and ribbon objects and checks that each wrapper reads and writes them
''' directly and finds entries by name.
''' </summary>
Public Class ScriptMenuTests

    ''' <summary>The private store a script collection wraps, filled here as a ribbon would fill it.</summary>
    Private Shared Function Store(Of T)(ByVal coll As Object, ByVal field As String) As T
        ' A wrong field name makes GetField return Nothing, and the chained GetValue call then
        ' throws a NullReferenceException.
        Return CType(coll.GetType().GetField(field, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(coll), T)
    End Function

    <Fact>
    Public Sub ScriptCommandsWriteTheirC1CommandAndSubmenusFindEntriesByName()
        Dim copy As New C1Command With {.Name = "Copy"}
        Dim root As New C1CommandMenu With {.Name = "Root"}
        root.CommandLinks.Add(New C1CommandLink With {.Command = copy})
        root.CommandLinks.Add(New C1CommandLink With {.Command = New C1CommandMenu With {.Name = "More"}})
        ' The wrapper takes the link whose command is the root menu; its entries come from that
        ' menu's CommandLinks.
        Dim menu As New RibbonMenu.ContextCommandMenu(New C1CommandLink With {.Command = root})

        ' The lookup uses lower-case "copy" for a command named "Copy", so names match regardless
        ' of case.
        Dim cmd As RibbonMenu.ContextCommand = menu("copy")
        cmd.Text = "复制"
        cmd.Enabled = False
        cmd.Delimiter = True
        Assert.Equal("复制", copy.Text)
        Assert.False(copy.Enabled)
        ' Delimiter is written to the command link, not to the command, while Text and Enabled
        ' land on the C1Command itself.
        Assert.True(root.CommandLinks(0).Delimiter)
        ' A fresh wrapper from Items reads the new text, so the values live in the C1 objects and
        ' not in the wrapper.
        Dim again As RibbonMenu.ContextCommand = menu.Items(0)
        Assert.Equal({"Copy", "复制"}, {again.Name, again.Text})

        Assert.Equal(2, menu.Items.Count)
        Assert.IsType(Of RibbonMenu.ContextCommandMenu)(menu.Items("More"))
        ' An unknown name gives Nothing rather than throwing.
        Assert.Null(menu("Paste"))
        ' Enumeration follows the order of CommandLinks.
        Assert.Equal({"Copy", "More"}, menu.Items.Cast(Of RibbonMenu.ContextCommand).Select(Function(c) c.Name))
    End Sub

    <Fact>
    Public Sub RibbonGroupsAndItemsFindByNameAndItemWrappersWriteTheirC1Item()
        Dim groups As New RibbonMenu.RibbonGroupCollection
        Dim boxes = Store(Of C1.Win.C1Ribbon.RibbonGroupCollection)(groups, "Groups")
        boxes.Add(New GroupBox With {.Name = "Edit"})
        boxes.Add(New GroupBox With {.Name = "View"})
        Assert.Equal(2, groups.Count)
        ' Assert.Same shows the group wrapper exposes the very object held in the store, found
        ' case-insensitively.
        Assert.Same(boxes(1), groups("view").RibbonGroup)
        Assert.Null(groups("Nope"))
        Assert.Equal(boxes, groups.Cast(Of RibbonMenu.Group).Select(Function(g) g.RibbonGroup))

        Dim items As New RibbonMenu.RibbonItemCollection
        Dim held = Store(Of C1.Win.C1Ribbon.RibbonItemCollection)(items, "Ribbons")
        Dim sep As New C1.Win.C1Ribbon.RibbonSeparator With {.Name = "Sep"}
        held.Add(sep)
        held.Add(New C1.Win.C1Ribbon.RibbonTextBox With {.Name = "Find"})
        ' The wrapper type follows the C1 item type: a RibbonSeparator comes back as Separator and
        ' a RibbonTextBox as EditBox, and writing Text reaches the C1 item.
        CType(items("sep"), RibbonMenu.Separator).Text = "分组"
        Assert.Equal("分组", sep.Text)
        Assert.IsType(Of RibbonMenu.EditBox)(items("Find"))
        Assert.Equal({GetType(RibbonMenu.Separator), GetType(RibbonMenu.EditBox)}, items.Cast(Of Object).Select(Function(i) i.GetType()))
    End Sub
End Class
