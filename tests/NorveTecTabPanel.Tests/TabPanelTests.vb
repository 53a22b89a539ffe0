Imports System.Reflection
Imports NorveTec.TabPanel

''' <summary>
''' The host's part, played as a program plays it: a form with a PageGroupSplitter whose pages hold
''' RDPControls. It counts the requests that reach it.
''' </summary>
Public Class TabHost
    Inherits Form
    ''' <summary>
    ''' The pane splitter the tests split and fold. Group reads the starting page group from its
    ''' first panel.
    ''' </summary>
    Public WithEvents Root As New PageGroupSplitter(New PageGroupOptions) With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' Asked counts new-tab requests and Detached keeps the last detach request's arguments.
    ''' CancelClose vetoes closes, and GiveUnbound decides whether a new pane receives a page.
    ''' </summary>
    Public Asked As Integer, Detached As TabCloseDetachEventArgs, CancelClose As Boolean, GiveUnbound As Boolean = True

    Public Sub New(n As Integer, Optional width As Integer = 500)
        Size = New Size(width, 300)
        Controls.Add(Root)
        ' The window is shown before the pages are added. Settle then runs the group's pending
        ' timers, so later measurements start from a settled strip.
        Show()
        For i As Integer = 1 To n
            Group.AddPage(NewPage("Server " & i))
        Next
        Settle() 'the group's one-shot scroll reset after loading runs first
    End Sub

    ''' <summary>Lets the groups' short timers (repaint on the next tick, scroll reset) run.</summary>
    Public Shared Sub Settle()
        ' Sleeping first lets the short timers come due, so the single DoEvents after it
        ' dispatches their ticks.
        Threading.Thread.Sleep(20)
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Group As PageGroup
        Get
            ' After a split, the new pane sits in the root's second panel; NewGroup reaches it.
            Return DirectCast(Root.GetPanel1(), PageGroup)
        End Get
    End Property

    Public Shared Function NewPage(name As String) As Page
        ' Every page hosts a docked RDP control, and RDPRef points at it. A closed page has RDPRef
        ' cleared, as T5 checks.
        Dim p As New Page(name), r As New RDPControl.RDPControl With {.Dock = DockStyle.Fill}
        p.Controls.Add(r)
        p.RDPRef = r
        Return p
    End Function

    Private Sub Root_AddTabRequested(sender As Object, e As EventArgs) Handles Root.AddTabRequested
        Asked += 1
    End Sub
    Private Sub Root_CloseTab(sender As Object, e As TabCloseDetachEventArgs) Handles Root.CloseTab
        ' Setting Cancel keeps the tab open; T5 uses it to veto its first close.
        e.Cancel = CancelClose
    End Sub
    Private Sub Root_DetachTabRequested(sender As Object, e As TabCloseDetachEventArgs) Handles Root.DetachTabRequested
        Detached = e
    End Sub
    Private Sub Root_RequestUnboundTab(sender As Object, e As TabCloseDetachEventArgs) Handles Root.RequestUnboundTab
        ' Leaving ThisPage unset answers with no page, and the group then opens no new pane.
        If GiveUnbound Then e.ThisPage = NewPage("Unbound")
    End Sub
End Class

Public Class TabPanelTests
    ''' <summary>
    ''' Protected and private instance members, reached by reflection for designer menu items and
    ''' event raisers.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Strip(pg As PageGroup) As Control
        Return pg.Controls.Find("PanelTabs", True)(0)
    End Function

    Private Shared Function Member(pg As PageGroup, name As String) As Object
        Return GetType(PageGroup).GetProperty(name, Hidden).GetValue(pg)
    End Function

    Private Shared Sub Paint(pg As PageGroup)
        ' Refresh paints at once. Tab hit rectangles are read only after a paint, so they reflect
        ' the current offsets and options.
        Strip(pg).Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>A press and a release on the strip, as the mouse gives them.</summary>
    Private Shared Sub Click(pg As PageGroup, b As MouseButtons, pt As Point)
        ' The strip's protected mouse handlers are called directly with a single-click event, so
        ' no real pointer or focus is needed. DoEvents after each call lets queued work run.
        For Each m As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(m, Hidden).Invoke(Strip(pg), {New MouseEventArgs(b, 1, pt.X, pt.Y, 0)})
            Application.DoEvents()
        Next
    End Sub

    Private Shared Function Mid(r As Rectangle) As Point
        ' Integer centre of a rectangle: for X 40 and width 101 it gives 90.
        Return New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
    End Function

    ''' <summary>The close X sits at the right of the active tab, the page icon at its left.</summary>
    Private Shared Function CloseX(pg As PageGroup) As Point
        ' The click lands 11 pixels left of the active tab's right edge, at height 12. For a tab
        ' ending at 180 the point is 169.
        Return New Point(pg.ActivePage.TabHitRectangle.Right - 11, 12)
    End Function

    ''' <summary>A tab dragged over a strip and dropped where the pointer is.</summary>
    Private Shared Sub Drop(target As PageGroup, pt As Point, p As Page, source As PageGroup)
        ' The pointer is moved to the same spot given in the event, so handlers reading either one
        ' agree.
        Cursor.Position = Strip(target).PointToScreen(pt)
        For Each m As String In {"OnDragOver", "OnDragDrop"}
            ' The payload carries the page and the group it comes from. A fresh event is built for
            ' the drag-over and for the drop, as a real drag sends both.
            Dim e As New DragEventArgs(New DataObject(New PageDragDrop(p, source)), 0, pt.X, pt.Y, DragDropEffects.Move, DragDropEffects.None)
            GetType(Control).GetMethod(m, Hidden).Invoke(Strip(target), {e})
            Application.DoEvents()
        Next
    End Sub

    Private Shared Function NewGroup(h As TabHost) As PageGroup
        ' The root's second panel is a splitter, and the new pane sits in its first panel.
        Return DirectCast(DirectCast(h.Root.GetPanel2(), PageGroupSplitter).GetPanel1(), PageGroup)
    End Function

    <Fact>
    Public Sub T1_HostAddsInsertsRemovesAndActivatesPages()
        Dim h As New TabHost(2), g = h.Group, first = TabHost.NewPage("First")
        ' Inserting at 0 puts the page first and makes this group its parent group.
        g.InsertPage(0, first)
        Assert.Same(first, g.Pages(0))
        Assert.Same(g, first.MyParentPageGroup)
        g.RemovePage(first)
        Assert.Equal({"Server 1", "Server 2"}, g.Pages.Select(Function(p) p.Name))
        ' After the removal, the first remaining page is active.
        Assert.Same(g.Pages(0), g.ActivePage)
        g.ActivePage = g.Pages(1)
        Assert.Same(g, g.Pages(1).MyParentPageGroup)
        ' Only the active page stays in the control tree; the page switched away from has no
        ' Parent.
        Assert.Null(g.Pages(0).Parent)
        h.Close()
    End Sub

    <Fact>
    Public Sub T2_StripIsPaintedWithEachTabInOrder()
        Dim h As New TabHost(3), g = h.Group
        Paint(g)
        Dim left As Integer = g.TD_LeftToolBoxWidth
        ' Tabs lie left to right after the left toolbox. Each one starts past the previous one's
        ' right edge and has a width.
        For Each p As Page In g.Pages
            Assert.True(p.TabHitRectangle.Left > left AndAlso p.TabHitRectangle.Width > 0, p.Name)
            left = p.TabHitRectangle.Right
        Next
        Using bmp As New Bitmap(g.PanelTabsSize.Width, g.PanelTabsSize.Height)
            Strip(g).DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
            ' The strip's bottom-left pixel is drawn in ControlLightLight.
            Assert.Equal(SystemColors.ControlLightLight.ToArgb, bmp.GetPixel(1, bmp.Height - 1).ToArgb)
        End Using
        h.Close()
    End Sub

    <Fact>
    Public Sub T3_NewTabButtonAndMenuAskTheHost()
        Dim h As New TabHost(1), g = h.Group
        ' The new-tab button is on the left by default, so (10,10) hits it. Both the button and
        ' the menu item only ask the host, which counts the request in Asked.
        Click(g, MouseButtons.Left, New Point(10, 10))
        Assert.Equal(1, h.Asked)
        CType(Member(g, "NewTabToolStripMenuItem"), ToolStripItem).PerformClick()
        Assert.Equal(2, h.Asked)
        h.Close()
    End Sub

    <Fact>
    Public Sub T4_ClickSelectsAndTabsCycle()
        Dim h As New TabHost(3), g = h.Group
        h.Root.UseNewTabButtonLeft = False
        Click(g, MouseButtons.Left, Mid(g.Pages(0).TabHitRectangle))
        Assert.Same(g.Pages(0), g.ActivePage)
        ' From the first of three tabs, previous wraps to the third and next wraps back.
        g.MoveToPreviousTab()
        Assert.Same(g.Pages(2), g.ActivePage)
        g.MoveToNextTab()
        Assert.Same(g.Pages(0), g.ActivePage)
        g.NewTabAndPaneToTheRight()
        Dim g2 = NewGroup(h)
        ' Moving to the next page group passes focus to the other pane, and from there back to the
        ' first.
        g.ActivePage.MoveToNextPageGroup()
        Assert.True(g2.ContainsFocus)
        g2.ActivePage.MoveToNextPageGroup()
        Assert.True(g.ContainsFocus)
        h.Close()
    End Sub

    <Fact>
    Public Sub T5_TabsCloseByXMiddleClickTheControlAndAll()
        ' The window is 700 pixels wide so all five tabs and their close buttons fit.
        Dim h As New TabHost(5, 700), g = h.Group
        Paint(g)
        h.CancelClose = True
        ' The host vetoes this close, so all five tabs remain.
        Click(g, MouseButtons.Left, CloseX(g))
        Assert.Equal(5, g.Pages.Count)
        h.CancelClose = False
        Dim closed = g.ActivePage
        Click(g, MouseButtons.Left, CloseX(g))
        Assert.DoesNotContain(closed, g.Pages)
        ' A closed page no longer holds its RDP control.
        Assert.Null(closed.RDPRef)
        closed.UnClosePage() 'back in the pane with no session, it closes again
        g.AddPage(closed)
        Click(g, MouseButtons.Left, CloseX(g))
        Assert.DoesNotContain(closed, g.Pages)
        ' A middle click closes the tab under the pointer, here Server 1.
        Click(g, MouseButtons.Middle, Mid(g.Pages(0).TabHitRectangle))
        Assert.Equal({"Server 2", "Server 3", "Server 4"}, g.Pages.Select(Function(p) p.Name))
        ' A session that closes itself closes its tab too.
        g.ActivePage.RDPRef.CallClose()
        Assert.Equal(2, g.Pages.Count)
        Dim last = g.ActivePage
        g.CloseAllOtherTabsExceptActiveTabInThisPane()
        Assert.Equal({last}, g.Pages)
        ' Closing the last tab leaves the pane empty and takes the page out of the control tree.
        g.CloseAllTabsInThisPane(False)
        Assert.Empty(g.Pages)
        Assert.Null(last.Parent)
        h.Close()
    End Sub

    <Fact>
    Public Sub T6_DetachReachesTheHost()
        Dim h As New TabHost(2), g = h.Group
        CType(Member(g, "DetachFloatToolStripMenuItem"), ToolStripItem).PerformClick()
        ' The detach menu only hands the active page to the host, with DoNotEnqueueTab set.
        Assert.Same(g.ActivePage, h.Detached.ThisPage)
        Assert.True(h.Detached.DoNotEnqueueTab)
        h.Close()
    End Sub

    <Fact>
    Public Sub T7_PaneSplitsCentredAndFoldsBack()
        Dim h As New TabHost(2), g = h.Group
        ' Splitting to the right gets the new pane's page from the host, which supplies one named
        ' Unbound.
        CType(Member(g, "ToTherightToolStripMenuItem1"), ToolStripItem).PerformClick()
        Assert.True(h.Root.IsSplit)
        Dim sc = DirectCast(h.Root.Controls(0), SplitContainer)
        ' The splitter sits at the centre, up to 4 pixels left of half the width. For a width of
        ' 484 it lies between 238 and 242.
        Assert.InRange(sc.SplitterDistance, sc.Width \ 2 - 4, sc.Width \ 2)
        Dim g2 = NewGroup(h)
        Assert.Equal("Unbound", g2.ActivePage.Name)
        ' Emptying the new pane folds the split back, and the original group is again the root's
        ' first panel.
        g2.CloseAllTabsInThisPane(False)
        Assert.False(h.Root.IsSplit)
        Assert.Same(g, h.Root.GetPanel1())
        Dim sent = g.ActivePage
        ' Splitting below sends the active page into the new pane and stacks the panes top and
        ' bottom.
        CType(Member(g, "BelowToolStripMenuItem"), ToolStripItem).PerformClick()
        Assert.Equal(Orientation.Horizontal, h.Root.Orientation)
        Assert.Equal({sent}, NewGroup(h).Pages)
        Assert.Equal(1, g.Pages.Count)
        h.Close()
    End Sub

    <Fact>
    Public Sub T7_PaneStaysWhenNoTabComesOrItsOnlyTabIsSent()
        Dim h As New TabHost(1), g = h.Group
        ' The host gives no page, so splitting to the right adds no pane.
        h.GiveUnbound = False
        g.NewTabAndPaneToTheRight()
        Assert.Same(g, h.Root.GetPanel1())
        ' Sending the group's only tab below would leave this pane empty, so no split happens.
        g.NewTabAndPaneBelow(g.ActivePage)
        Assert.False(h.Root.IsSplit)
        h.Close()
    End Sub

    <Fact>
    Public Sub T8_TabsDragToReorderAndIntoAnotherPane()
        Dim h As New TabHost(3), g = h.Group
        Paint(g)
        ' Server 3, dropped on the middle of the first tab, moves in front of it.
        Drop(g, Mid(g.Pages(0).TabHitRectangle), g.Pages(2), g)
        Assert.Equal({"Server 3", "Server 1", "Server 2"}, g.Pages.Select(Function(p) p.Name))
        g.NewTabAndPaneToTheRight()
        Dim g2 = NewGroup(h), moved = g.Pages(1)
        Paint(g2)
        ' Dropped on the other pane's first tab, the page goes in before Unbound and leaves the
        ' source group with two.
        Drop(g2, Mid(g2.Pages(0).TabHitRectangle), moved, g)
        Assert.Equal({moved.Name, "Unbound"}, g2.Pages.Select(Function(p) p.Name))
        Assert.Equal(2, g.Pages.Count)
        h.Close()
    End Sub

    <Fact>
    Public Sub T9_StripScrollsByArrowAndWheel()
        ' Twelve tabs in a 300-pixel window overflow the strip.
        Dim h As New TabHost(12, 300), g = h.Group
        ' Going back from the first tab wraps to the last one and scrolls the strip, pushing the
        ' first tab to a negative X.
        g.MoveToPreviousTab()
        TabHost.Settle()
        Dim x As Integer = g.Pages(0).TabHitRectangle.X
        Assert.True(x < 0)
        ' A click 24 pixels from the strip's right end moves the tabs right by exactly
        ' TD_ScrollPixelAmount.
        Click(g, MouseButtons.Left, New Point(Strip(g).Width - 24, 10))
        Paint(g)
        Assert.Equal(x + g.TD_ScrollPixelAmount, g.Pages(0).TabHitRectangle.X)
        ' A wheel notch toward the user over the strip is reported as handled and moves the tabs
        ' further right.
        Assert.True(h.Root.InformMouseWheel(-120, Strip(g).PointToScreen(New Point(50, 10))))
        Paint(g)
        Assert.True(g.Pages(0).TabHitRectangle.X > x + g.TD_ScrollPixelAmount)
        h.Close()
    End Sub

    <Fact>
    Public Sub T10_ContextMenusOpen()
        Dim h As New TabHost(2), g = h.Group
        Dim icon = CType(Member(g, "ContextMenuStripIcon"), ContextMenuStrip), add = CType(Member(g, "ContextMenuStripAdd"), ContextMenuStrip)
        ' A right click on a tab activates that tab and opens the icon menu.
        Click(g, MouseButtons.Right, Mid(g.Pages(0).TabHitRectangle))
        Assert.True(icon.Visible)
        Assert.Same(g.Pages(0), g.ActivePage)
        icon.Close()
        ' A left click 11 pixels into the active tab, on its icon, opens the same menu.
        Click(g, MouseButtons.Left, New Point(g.ActivePage.TabHitRectangle.X + 11, 12))
        Assert.True(icon.Visible)
        icon.Close()
        ' A right click on the new-tab button opens the add menu.
        Click(g, MouseButtons.Right, New Point(10, 10))
        Assert.True(add.Visible)
        add.Close()
        h.Close()
    End Sub

    <Fact>
    Public Sub T11_SplitterMovesAndDoubleClickCentres()
        Dim h As New TabHost(1, 300), g = h.Group
        ' The pane is split to the right and folded back, then split below, which leaves a
        ' horizontal splitter in a 300-pixel window.
        g.NewTabAndPaneToTheRight()
        NewGroup(h).CloseAllTabsInThisPane(False)
        g.NewTabAndPaneBelow()
        Dim sc = DirectCast(h.Root.Controls(0), SplitContainer)
        For Each m As String In {"OnMouseDown", "OnMouseMove", "OnMouseUp"} 'the bar dragged by its left end
            ' The press lands one pixel into the bar, at SplitterDistance + 1, and the pointer
            ' moves to y 61. Keeping that one-pixel grab offset puts the bar at 61 - 1 = 60.
            Dim e As New MouseEventArgs(MouseButtons.Left, 1, 10, If(m = "OnMouseDown", sc.SplitterDistance + 1, 61), 0)
            GetType(Control).GetMethod(m, Hidden).Invoke(sc, {e})
        Next
        Assert.Equal(60, sc.SplitterDistance)
        ' A double click on the bar centres it again, within 4 pixels above half the height.
        GetType(Control).GetMethod("OnMouseDoubleClick", Hidden).Invoke(sc, {New MouseEventArgs(MouseButtons.Left, 2, 10, 62, 0)})
        Assert.InRange(sc.SplitterDistance, sc.Height \ 2 - 4, sc.Height \ 2)
        h.Close()
    End Sub

    <Fact>
    Public Sub T12_OptionsMoveTheNewTabButtonAndPlaceNewPages()
        Dim h As New TabHost(2), g = h.Group, x As Integer = g.Pages(0).TabHitRectangle.Left
        ' Widening the left toolbox by 20 shifts the first tab by 20 after a repaint.
        g.TD_LeftToolBoxWidth += 20
        Paint(g)
        Assert.Equal(x + 20, g.Pages(0).TabHitRectangle.Left)
        ' With the new-tab button moved right, it becomes a Page_NewTab page at the end, which
        ' PageCountMinusNewTab leaves out.
        h.Root.UseNewTabButtonLeft = False
        Assert.IsType(Of Page_NewTab)(g.Pages.Last)
        Assert.Equal(2, g.PageCountMinusNewTab)
        g.TD_TabSpacing = 10
        Paint(g)
        ' The gap between neighbouring tabs equals TD_TabSpacing.
        Assert.Equal(10, g.Pages(1).TabHitRectangle.Left - g.Pages(0).TabHitRectangle.Right)
        ' Clicking that last page asks the host for a tab, just as the button does.
        Click(g, MouseButtons.Left, Mid(g.Pages.Last.TabHitRectangle))
        Assert.Equal(1, h.Asked)
        ' With NewPageOnRight off, AddPage puts the new page first.
        g.NewPageOnRight = False
        g.AddPage(TabHost.NewPage("Left"))
        Assert.Equal("Left", g.Pages(0).Name)
        h.Close()
    End Sub
End Class
