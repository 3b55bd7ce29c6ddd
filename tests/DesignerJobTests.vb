Imports System.Drawing
Imports System.Reflection
Imports C1.Win.C1Command
Imports Evvivia

''' <summary>
''' Undo records and sheet rules of the form designer, each record made as the design window makes it.
''' </summary>
Public Class DesignerJobTests

    ''' <summary>
    ''' Creates a frmChild and adds one TextBox holder whose parent is the window itself. The holder
    ''' is handed back through the ByRef argument. The window is shown before it is returned, so
    ''' each test works on a displayed window and disposes it through Using.
    ''' </summary>
    Private Shared Function NewWindow(ByRef holder As ControlHolder) As frmChild
        Dim w As New frmChild
        holder = w.AddHolder(ControlTypeEnum.TextBox, Nothing, w, "")
        w.Show()
        Return w
    End Function

    ''' <summary>
    ''' Throws on a failed Debug.Assert, so an assertion shows as a test failure.
    ''' </summary>
    Private Class AssertListener
        Inherits TraceListener
        ''' <summary>
        ''' Fail is what Trace calls when a Debug.Assert fails. Throwing here turns that assertion
        ''' into an exception inside the test, so it shows as a failure instead of a blocking
        ''' dialog.
        ''' </summary>
        Public Overrides Sub Fail(ByVal message As String, ByVal detail As String)
            Throw New InvalidOperationException(message)
        End Sub
        ''' <summary>
        ''' Write and WriteLine do nothing, so ordinary trace output is dropped rather than kept.
        ''' </summary>
        Public Overrides Sub Write(ByVal message As String)
        End Sub
        Public Overrides Sub WriteLine(ByVal message As String)
        End Sub
    End Class

    <Fact>
    Public Sub UndoOfAnAddedTabPageOrNavPaneRemovesItAndKeepsItsIndex()
        ' The listener is added before any undo runs, so an assertion inside the undo code throws.
        ' The Finally removes it, so later tests run without it.
        Dim listener As New AssertListener
        Trace.Listeners.Add(listener)
        Try
            Dim tab As New C1DockingTab
            Dim p0 As New C1DockingTabPage, p1 As New C1DockingTabPage
            tab.TabPages.Add(p0) : tab.TabPages.Add(p1)
            ' p1 sits at index 1 of the two pages. The assertions expect Undo to drop p1, detach
            ' it from its parent and set its Tag to 1, its index, replacing this stale 5.
            p1.Tag = 5 ' left from an earlier move
            ' Undo is called through the IUndoBase interface.
            CType(New AddTabPageInfo(tab, p1), IUndoBase).Undo()
            Assert.Equal(1, tab.TabPages.Count)
            Assert.Equal(1, p1.Tag)
            Assert.Null(p1.Parent)

            Dim bar As New C1NavBar
            Dim n0 As New C1NavBarPanel, n1 As New C1NavBarPanel
            bar.Panels.Add(n0) : bar.Panels.Add(n1)
            ' n0 sits at index 0 but carries Tag 2. After Undo, n1 is expected at the front and
            ' n0.Tag is expected to be 0, the index n0 held.
            n0.Tag = 2
            CType(New AddNavPaneInfo(bar, n0), IUndoBase).Undo()
            Assert.Same(n1, bar.Panels(0))
            Assert.Equal(0, n0.Tag)
        Finally
            Trace.Listeners.Remove(listener)
        End Try
    End Sub

    <Fact>
    Public Sub UndoOfAMovedTabPageOrNavPanePutsItBackAtItsOldIndex()
        Dim tab As New C1DockingTab
        Dim pages = {New C1DockingTabPage, New C1DockingTabPage, New C1DockingTabPage}
        tab.TabPages.AddRange(pages)
        ' Removing pages(0) and adding it again puts it last, at index 2, as if it had been moved
        ' from 0. Undo is given old index 0 and is expected to restore that position and clear the
        ' Tag to Nothing.
        tab.TabPages.Remove(pages(0)) : tab.TabPages.Add(pages(0))
        pages(0).Tag = 0
        CType(New MoveTabPageInfo(tab, pages(0), 0), IUndoBase).Undo()
        Assert.Equal(0, tab.TabPages.IndexOf(pages(0)))
        Assert.Null(pages(0).Tag)

        Dim bar As New C1NavBar
        Dim panes = {New C1NavBarPanel, New C1NavBarPanel}
        ' The panes are added in reverse, so panes(0) is at index 1 and Undo with old index 0 must
        ' bring it to the front.
        bar.Panels.Add(panes(1)) : bar.Panels.Add(panes(0))
        CType(New MoveNavPaneInfo(bar, panes(0), 0), IUndoBase).Undo()
        Assert.Same(panes(0), bar.Panels(0))
    End Sub

    <Fact>
    Public Sub UndoOfADeletedTabPageRestoresThePageAndItsControls()
        Dim holder As ControlHolder = Nothing
        Using w = NewWindow(holder)
            Dim tab As New C1DockingTab
            Dim page As New C1DockingTabPage, other As New C1DockingTabPage
            tab.TabPages.Add(other)
            w.Controls.Add(tab)
            ' Taking the holder out of both Controls and ListContols mimics a deleted control. The
            ' tree pair records the page as its parent, so Undo must put the holder back on the
            ' page and into ListContols.
            w.Controls.Remove(holder) : w.ListContols.Remove(holder)
            Dim tree As New List(Of ParentChildPair) From {New ParentChildPair With {.Holder = holder, .Parent = page}}
            ' The DeleteControlInfo is built from the one-pair tree and an empty property
            ' dictionary. Count 1 confirms it holds the holder before the page undo relies on it.
            Dim dci As New DeleteControlInfo(w, tree, New Dictionary(Of String, PropertyBase))
            Assert.Equal(1, dci.Count)
            ' Old index 0 is given, so the restored page is expected ahead of other, which was the
            ' only page.
            CType(New DeleteTabPageInfo(tab, page, 0, dci), IUndoBase).Undo()
            Assert.Same(page, tab.TabPages(0))
            Assert.Same(page, holder.Parent)
            Assert.Contains(holder, w.ListContols)
        End Using
    End Sub

    <Fact>
    Public Sub UndoOfMovedControlsRestoresTheirPlaceAndClearsTheFlagInEveryMode()
        Dim holder As ControlHolder = Nothing
        Using w = NewWindow(holder)
            Dim raised As Integer = 0
            ' Counts HolderPropertyChanged raises, so the test can check that Undo raises the
            ' event exactly once.
            AddHandler w.HolderPropertyChanged, Sub(s, e) raised += 1
            holder.Location = New Point(5, 6)
            ' The record is taken while the holder is at (5, 6). The later move to (50, 60) is
            ' what Undo is expected to reverse.
            Dim info As IUndoBase = New MovedControlInfo({holder})
            holder.Location = New Point(50, 60)
            info.Undo()
            Assert.Equal(New Point(5, 6), holder.Location)
            Assert.False(w.FireInProperty)
            Assert.Equal(1, raised)

            holder.Location = New Point(50, 60)
            ' With CurrentAction set to DesignerInEditor, Undo is expected to leave the location
            ' at (50, 60). FireInProperty must still end False in this mode.
            w.Form.CurrentAction = FormActionEnum.DesignerInEditor
            info.Undo()
            Assert.Equal(New Point(50, 60), holder.Location)
            Assert.False(w.FireInProperty)
        End Using
    End Sub

    <Fact>
    Public Sub UndoOfASplitterMoveRestoresThePositionAndTheAction()
        Dim holder As ControlHolder = Nothing
        Using w = NewWindow(holder)
            ' The TextBox holder is replaced by a SplitContainer holder. A width of 300 leaves
            ' room for both splitter distances, 80 and 200.
            holder = w.AddHolder(ControlTypeEnum.SplitContainer, Nothing, w, "")
            holder.Width = 300
            Dim split = CType(holder.ChildControl, SplitContainer)
            split.SplitterDistance = 80
            ' The record captures SplitterDistance 80 at construction, before the move to 200.
            Dim info As IUndoBase = New SplitterMovingInfo(holder)
            split.SplitterDistance = 200
            ' The action is changed before Undo. The test expects Undo to restore the splitter
            ' while CurrentAction keeps the value it had on entry.
            w.Form.CurrentAction = FormActionEnum.DesignerInToolStrip
            info.Undo()
            Assert.Equal(80, split.SplitterDistance)
            Assert.Equal(FormActionEnum.DesignerInToolStrip, w.Form.CurrentAction)
            Assert.False(w.FireInProperty)
        End Using
    End Sub

    <Fact>
    Public Sub UndoOfAFormPropertyWritesTheOldValueAndRecordsIt()
        Dim holder As ControlHolder = Nothing
        Using w = NewWindow(holder)
            Dim settings As New System.Data.DataTable
            settings.Columns.Add("Text", GetType(String))
            ' A settings row with a Text column is attached to the form property's holder. This
            ' lets the test check that Undo's write also reaches the row.
            w.MyFormProperty.ControlHolder.DataRow = settings.Rows.Add("新")
            w.MyFormProperty.Text = "新"
            ' Undo with old value 旧 must write it to the property and to the row. Afterwards
            ' CurrentAction must be Normal and FireInProperty False.
            CType(New FormPropertyChangedInfo("Text", w.MyFormProperty, "旧"), IUndoBase).Undo()
            Assert.Equal("旧", w.MyFormProperty.Text)
            Assert.Equal("旧", settings.Rows(0)("Text"))
            Assert.Equal(FormActionEnum.Normal, w.Form.CurrentAction)
            Assert.False(w.FireInProperty)

            ' For the Name property, the old value is expected to reach the window's own Name.
            CType(New FormPropertyChangedInfo("Name", w.MyFormProperty, "窗口1"), IUndoBase).Undo()
            Assert.Equal("窗口1", w.Name)
        End Using
    End Sub

    <Fact>
    Public Sub SheetSetterChangesTheControlAndReachesTheHoldersSettingsRow()
        Dim holder As ControlHolder = Nothing
        Using w = NewWindow(holder)
            Dim box = CType(holder.ChildControl, C1.Win.C1Input.C1TextBox)
            Dim settings As New System.Data.DataTable
            ' TextAlign is stored as an Integer column, so the row is expected to hold the enum's
            ' integer value, not the enum.
            settings.Columns.Add("TextAlign", GetType(Integer))
            holder.DataRow = settings.Rows.Add(0)
            ' SheetOf gives the property sheet for the holder. The cast to TextBoxProperty holds
            ' because NewWindow added a TextBox holder.
            Dim sheet = CType(w.SheetOf(holder), TextBoxProperty)
            sheet.TextAlign = HorizontalAlignment.Right
            Assert.Equal(HorizontalAlignment.Right, box.TextAlign)
            Assert.Equal(CInt(HorizontalAlignment.Right), settings.Rows(0)("TextAlign"))
            ' Left set through the sheet is expected to move the inner C1TextBox, checked on
            ' box.Left.
            sheet.Left = 17
            Assert.Equal(17, box.Left)
        End Using
    End Sub

End Class
