' Lays out tab groups as a binary tree of nested split panes. Each PageGroupSplitter holds one
' PageGroup or child splitter in Panel1 and, when split, another in Panel2. A child's events are
' hooked when it is placed and unhooked before it is cleared, and most of them are re-raised
' upward unchanged, so the outermost splitter's owner hears requests from any leaf. Splitting a
' leaf wraps the old and the new group in two fresh child splitters. An emptied child raises
' PageGroupSplitterIsEmpty so that its parent lifts the surviving subtree up one level. Focus is
' tracked per level by a Panel1-or-Panel2 flag, which is updated as SetPageGroupSplitterFocus
' bubbles up and followed back down from the root when focus is restored or moved.
Imports System.Windows.Forms

''' <summary>
''' The SetPanel methods keep each panel holding at most one PageGroup or PageGroupSplitter, with
''' that child's handlers wired to this instance, and Panel2 is shown only while IsSplit is True.
''' </summary>
Public Class PageGroupSplitter

#Region "Initialize Methods"
    ''' <summary>
    ''' Creates an unsplit node around a new PageGroup built from pgo, and SetPanel1 hooks the new
    ''' group's events to this instance.
    ''' </summary>
    Public Sub New(ByVal pgo As PageGroupOptions)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        SetPanel1(New PageGroup(pgo))
        CenterSplitter()
    End Sub

    ''' <summary>
    ''' Wraps an existing group, which is re-parented into Panel1 and hooked here; the split routine
    ''' uses this to give each half of a split its own node.
    ''' </summary>
    Public Sub New(ByVal p1 As PageGroup)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        SetPanel1(p1)
        CenterSplitter()
    End Sub

    ''' <summary>
    ''' Builds an already split node from two child splitters. IsSplit is set first so that Panel2
    ''' is uncollapsed, and the default Vertical orientation puts ps1 on the left and ps2 on the
    ''' right.
    ''' </summary>
    Public Sub New(ByVal ps1 As PageGroupSplitter, ByVal ps2 As PageGroupSplitter, Optional ByVal dir As System.Windows.Forms.Orientation = Orientation.Vertical)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        IsSplit = True
        SetPanel1(ps1)
        SetPanel2(ps2)
        TabPanelSplitContainerMain.Orientation = dir
        CenterSplitter()
    End Sub

    ''' <summary>
    ''' Places the bar at half the dimension it divides, minus 2 pixels. A 400-pixel-wide vertical
    ''' split gets 200 - 2 = 198. A horizontal split 301 pixels high gets Math.Round(150.5) = 150
    ''' under the default round-half-to-even rule, so 148.
    ''' </summary>
    Public Sub CenterSplitter()
        If TabPanelSplitContainerMain.Orientation = Orientation.Horizontal Then
            TabPanelSplitContainerMain.SplitterDistance = CInt(Math.Round(TabPanelSplitContainerMain.Height / 2)) - 2
        Else
            TabPanelSplitContainerMain.SplitterDistance = CInt(Math.Round(TabPanelSplitContainerMain.Width / 2)) - 2
        End If
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Reads and writes the inner container's orientation directly: Vertical places the panels side
    ''' by side and Horizontal stacks them.
    ''' </summary>
    Public Property Orientation() As Orientation
        Get
            Return TabPanelSplitContainerMain.Orientation
        End Get
        Set(ByVal value As Orientation)
            TabPanelSplitContainerMain.Orientation = value
        End Set
    End Property

    Private _isSplit As Boolean = False
    ''' <summary>
    ''' Shows or collapses Panel2 to match the flag, so the split state and the visible layout stay
    ''' in step as long as Panel2Collapsed is changed only through this setter.
    ''' </summary>
    Public Property IsSplit() As Boolean
        Get
            Return _isSplit
        End Get
        Set(ByVal value As Boolean)
            _isSplit = value
            If _isSplit = True Then
                TabPanelSplitContainerMain.Panel2Collapsed = False
            Else
                TabPanelSplitContainerMain.Panel2Collapsed = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' True when the most recently focused group below this node lies in Panel1, False when it lies
    ''' in Panel2. DoFocusNow follows this flag downward, and it starts True so that an untouched
    ''' node focuses Panel1.
    ''' </summary>
    Private _panel1HasFocus As Boolean = True

#End Region

#Region "SetPanels"

    ''' <summary>
    ''' Empties Panel1, promotes the first PageGroup or PageGroupSplitter found in Panel2 into it,
    ''' then empties Panel2 and unsplits. The promoted control leaves Panel2 before Panel2's
    ''' handlers are removed, so it keeps its existing wiring to this instance. Exit For stops the
    ''' loop right after the collection is changed. If Panel2 holds neither type, both panels end up
    ''' empty.
    ''' </summary>
    Public Sub SetPanel1()
        'clean up the old control's event handlers
        RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel1.Controls)
        ' Handlers are removed before Clear because the old control can no longer be reached once
        ' the collection is cleared, and it would keep raising events into this node.
        TabPanelSplitContainerMain.Panel1.Controls.Clear()
        'Move the PageGroupSplitter from Pan2 to Panel1
        For Each c As Object In TabPanelSplitContainerMain.Panel2.Controls
            If c.GetType() Is GetType(PageGroup) Then
                TabPanelSplitContainerMain.Panel2.Controls.Remove(c)
                TabPanelSplitContainerMain.Panel1.Controls.Add(c)
                Exit For
            ElseIf c.GetType() Is GetType(PageGroupSplitter) Then
                TabPanelSplitContainerMain.Panel2.Controls.Remove(c)
                TabPanelSplitContainerMain.Panel1.Controls.Add(c)
                Exit For
            End If
        Next
        'clean up the old control's event handlers
        RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel2.Controls)
        TabPanelSplitContainerMain.Panel2.Controls.Clear()
        'Make sure this is not split!
        IsSplit = False
    End Sub

    ''' <summary>
    ''' Unhooks and drops whatever is in Panel2 and collapses it, leaving Panel1 as it is.
    ''' </summary>
    Public Sub SetPanel2()
        'clean up the old control's event handlers'
        RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel2.Controls)
        TabPanelSplitContainerMain.Panel2.Controls.Clear() 'panel2 will be the same each time, only one control
        'Make sure this is not split!
        IsSplit = False
    End Sub

    ''' <summary>
    ''' Replaces the Panel1 content with p1, docks it to fill the panel and hooks its events here.
    ''' Passing Nothing falls back to SetPanel1(), which promotes the Panel2 content instead.
    ''' </summary>
    Public Sub SetPanel1(ByVal p1 As PageGroup)
        If Not p1 Is Nothing Then 'be sure that p1 is valid (none is invalid, [nothing] is invalid)
            'clean up the old control's event handlers
            RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel1.Controls)
            TabPanelSplitContainerMain.Panel1.Controls.Clear() 'panel1 will be the same always, only 1 control
            TabPanelSplitContainerMain.Panel1.Controls.Add(p1)
            p1.Dock = DockStyle.Fill
            AddHandlersToPanel(p1)
        Else
            SetPanel1()
        End If
    End Sub

    ''' <summary>
    ''' Places a group in Panel2 in the same way but leaves IsSplit alone, so the group shows only
    ''' if the caller sets IsSplit. Passing Nothing just empties Panel2 and unsplits.
    ''' </summary>
    Public Sub SetPanel2(ByVal p2 As PageGroup)
        If Not p2 Is Nothing Then 'be sure that p1 is valid (none is invalid, [nothing] is invalid)
            'clean up the old control's event handlers
            RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel2.Controls)
            TabPanelSplitContainerMain.Panel2.Controls.Clear() 'panel2 will be the same each time, only one control
            TabPanelSplitContainerMain.Panel2.Controls.Add(p2)
            p2.Dock = DockStyle.Fill
            AddHandlersToPanel(p2)
        Else
            SetPanel2()
        End If
    End Sub

    ''' <summary>
    ''' Same steps for a child splitter, so a whole subtree can sit in Panel1 and its structural
    ''' events are handled by this node.
    ''' </summary>
    Public Sub SetPanel1(ByVal ps1 As PageGroupSplitter)
        If Not ps1 Is Nothing Then 'be sure that p1 is valid (none is invalid, [nothing] is invalid)
            'clean up the old control's event handlers
            RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel1.Controls)
            TabPanelSplitContainerMain.Panel1.Controls.Clear() 'panel1 will be the same always, only 1 control
            TabPanelSplitContainerMain.Panel1.Controls.Add(ps1)

            ps1.Dock = DockStyle.Fill
            AddHandlersToPanel(ps1)
        Else
            SetPanel1()
        End If
    End Sub

    ''' <summary>
    ''' Places a child splitter in Panel2. As with the other Panel2 setter, it is visible only while
    ''' IsSplit is True.
    ''' </summary>
    Public Sub SetPanel2(ByVal ps2 As PageGroupSplitter)
        If Not ps2 Is Nothing Then 'be sure that p1 is valid (none is invalid, [nothing] is invalid)
            'clean up the old control's event handlers
            RemoveHandlersFromControlCollection(TabPanelSplitContainerMain.Panel2.Controls)
            TabPanelSplitContainerMain.Panel2.Controls.Clear() 'panel2 will be the same each time, only one control
            'fill it with the new control
            TabPanelSplitContainerMain.Panel2.Controls.Add(ps2)
            ps2.Dock = DockStyle.Fill
            AddHandlersToPanel(ps2)
        Else
            SetPanel2()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first PageGroup or PageGroupSplitter in Panel1, or Nothing when there is none.
    ''' Types are matched exactly, and the result is typed Object, so callers test GetType before
    ''' casting.
    ''' </summary>
    Public Function GetPanel1() As Object
        For Each c As Object In TabPanelSplitContainerMain.Panel1.Controls
            If c.GetType() Is GetType(PageGroup) Then
                Return c
            ElseIf c.GetType() Is GetType(PageGroupSplitter) Then
                Return c
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search over Panel2. It still returns the child while Panel2 is collapsed, so callers
    ''' check IsSplit when only visible content matters.
    ''' </summary>
    Public Function GetPanel2() As Object
        For Each c As Object In TabPanelSplitContainerMain.Panel2.Controls
            If c.GetType() Is GetType(PageGroup) Then
                Return c
            ElseIf c.GetType() Is GetType(PageGroupSplitter) Then
                Return c
            End If
        Next
        Return Nothing
    End Function
#End Region

#Region "Control Event Routing"
    'this will be read by the parent of this control
    Public Event AddTabRequested(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The Pass_ handlers re-raise a child's event from this node with the original sender and the
    ''' same args object. Each level up the tree repeats this, so a value a handler at the top
    ''' stores in e is seen by the group that raised it.
    ''' </summary>
    Sub Pass_AddTabRequested(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent AddTabRequested(sender, e)
    End Sub

    'this will be read by the parent of this control
    Public Event CloseTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Sub Pass_CloseTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
        RaiseEvent CloseTab(sender, e)
    End Sub

    'this will be read by the parent of this control
    Public Event CloseAllTabs(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Sub Pass_CloseAllTabs(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
        RaiseEvent CloseAllTabs(sender, e)
    End Sub

    'this will be read by the parent of this control
    Public Event CloseAllTabsExceptActive(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Sub Pass_CloseAllTabsExceptActive(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
        RaiseEvent CloseAllTabsExceptActive(sender, e)
    End Sub

    'this will be read by the parent of this control
    Public Event DetachTabRequested(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Sub Pass_DetachTabRequested(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
        RaiseEvent DetachTabRequested(sender, e)
    End Sub

    'this will be read by the parent of this control
    Public Event PageGroupSplitterIsEmpty(ByVal sender As Object, ByVal e As EventArgs)

    'this will be read by the parent of this control
    Public Event SetFocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)
    Sub Pass_SetFocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SetFocusToThisPage(sender, e)
    End Sub

    'this will be read by the parent of this control
    Public Event PageReceivedFocus(ByVal sender As Object, ByVal e As EventArgs)
    Sub Pass_PageReceivedFocus(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent PageReceivedFocus(sender, e)
    End Sub

    Public Event CheckActivePage(ByVal sender As Object, ByVal e As CheckActivePageEventArgs)
    Sub Pass_CheckActivePage(ByVal sender As Object, ByVal e As CheckActivePageEventArgs)
        RaiseEvent CheckActivePage(sender, e)
    End Sub

    Public Event EnqueueTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Sub Pass_EnqueueTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
        RaiseEvent EnqueueTab(sender, e)
    End Sub

    ''' <summary>
    ''' Raised when a new pane needs a tab and the split request carried no page. Parent nodes pass
    ''' it up through PageGroupSplitter_RequestUnboundTab, and the splitting node reads
    ''' args.ThisPage afterwards.
    ''' </summary>
    Public Event RequestUnboundTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)

    Public Event MayIMiddleClickClose(ByVal sender As Object, ByVal e As YesOrNoEventArgs)
    Sub Pass_MayIMiddleClickClose(ByVal sender As Object, ByVal e As YesOrNoEventArgs)
        RaiseEvent MayIMiddleClickClose(sender, e)
    End Sub

    Public Event RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)
    Sub Pass_RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)
        RaiseEvent RequestAppWindowSize(sender, e)
    End Sub

#End Region

#Region "Add Handlers"

    ''' <summary>
    ''' Wires a newly placed child to this node. A PageGroup's structural events (last page removed,
    ''' split, focus, move next and previous) go to local handlers, and so do a child splitter's
    ''' focus, empty, unbound-tab and options events; every other event is passed straight up. Types
    ''' are matched exactly, so any other object, including an instance of a derived class, is left
    ''' unwired. A child hooked twice would run each handler twice, so every setter unhooks what it
    ''' removes.
    ''' </summary>
    Public Sub AddHandlersToPanel(ByVal p As Object)
        If p.GetType() Is GetType(PageGroup) Then
            AddHandler DirectCast(p, PageGroup).LastPageRemoved, AddressOf PageGroup_LastPageRemoved
            AddHandler DirectCast(p, PageGroup).SplitPageGroupRequested, AddressOf PageGroup_SplitPageGroupRequested
            AddHandler DirectCast(p, PageGroup).SetPageGroupFocus, AddressOf PageGroup_SetFocus
            AddHandler DirectCast(p, PageGroup).RequestMoveToNextPageGroup, AddressOf PageGroup_RequestMoveToNextPageGroup
            AddHandler DirectCast(p, PageGroup).RequestMoveToPreviousPageGroup, AddressOf PageGroup_RequestMoveToPreviousPageGroup

            AddHandler DirectCast(p, PageGroup).EnqueueTab, AddressOf Pass_EnqueueTab
            AddHandler DirectCast(p, PageGroup).AddTabRequested, AddressOf Pass_AddTabRequested
            AddHandler DirectCast(p, PageGroup).CloseTab, AddressOf Pass_CloseTab
            AddHandler DirectCast(p, PageGroup).CloseAllTabs, AddressOf Pass_CloseAllTabs
            AddHandler DirectCast(p, PageGroup).CloseAllTabsExceptActive, AddressOf Pass_CloseAllTabsExceptActive
            AddHandler DirectCast(p, PageGroup).DetachTabRequested, AddressOf Pass_DetachTabRequested
            AddHandler DirectCast(p, PageGroup).PageReceivedFocus, AddressOf Pass_PageReceivedFocus
            AddHandler DirectCast(p, PageGroup).SetFocusToThisPage, AddressOf Pass_SetFocusToThisPage
            AddHandler DirectCast(p, PageGroup).CheckActivePage, AddressOf Pass_CheckActivePage
            AddHandler DirectCast(p, PageGroup).MayIMiddleClickClose, AddressOf Pass_MayIMiddleClickClose
            AddHandler DirectCast(p, PageGroup).RequestAppWindowSize, AddressOf Pass_RequestAppWindowSize
        ElseIf p.GetType() Is GetType(PageGroupSplitter) Then
            ' A child splitter's move-next and move-previous requests are not wired here; they
            ' reach this node through a direct call from the child's own handler.
            AddHandler DirectCast(p, PageGroupSplitter).SetPageGroupSplitterFocus, AddressOf PageGroupSplitter_SetFocus
            AddHandler DirectCast(p, PageGroupSplitter).PageGroupSplitterIsEmpty, AddressOf PageGroupSplitter_PageGroupSplitterIsEmpty
            AddHandler DirectCast(p, PageGroupSplitter).RequestUnboundTab, AddressOf PageGroupSplitter_RequestUnboundTab
            AddHandler DirectCast(p, PageGroupSplitter).RequestPageGroupOptions, AddressOf PageGroupSplitter_RequestPageGroupOptions

            AddHandler DirectCast(p, PageGroupSplitter).EnqueueTab, AddressOf Pass_EnqueueTab
            AddHandler DirectCast(p, PageGroupSplitter).AddTabRequested, AddressOf Pass_AddTabRequested
            AddHandler DirectCast(p, PageGroupSplitter).CloseTab, AddressOf Pass_CloseTab
            AddHandler DirectCast(p, PageGroupSplitter).CloseAllTabs, AddressOf Pass_CloseAllTabs
            AddHandler DirectCast(p, PageGroupSplitter).CloseAllTabsExceptActive, AddressOf Pass_CloseAllTabsExceptActive
            AddHandler DirectCast(p, PageGroupSplitter).DetachTabRequested, AddressOf Pass_DetachTabRequested
            AddHandler DirectCast(p, PageGroupSplitter).PageReceivedFocus, AddressOf Pass_PageReceivedFocus
            AddHandler DirectCast(p, PageGroupSplitter).SetFocusToThisPage, AddressOf Pass_SetFocusToThisPage
            AddHandler DirectCast(p, PageGroupSplitter).CheckActivePage, AddressOf Pass_CheckActivePage
            AddHandler DirectCast(p, PageGroupSplitter).MayIMiddleClickClose, AddressOf Pass_MayIMiddleClickClose
            AddHandler DirectCast(p, PageGroupSplitter).RequestAppWindowSize, AddressOf Pass_RequestAppWindowSize
        End If
    End Sub

#End Region

#Region "Remove Handlers"

    ''' <summary>
    ''' Undoes AddHandlersToPanel for each PageGroup or PageGroupSplitter in the collection and
    ''' leaves other controls alone. Under On Error Resume Next, a RemoveHandler that throws is
    ''' skipped and the loop carries on. Removing a handler that was never added has no effect, so
    ''' this can run on any panel contents before they are cleared.
    ''' </summary>
    Public Sub RemoveHandlersFromControlCollection(ByVal controlsToProcess As System.Windows.Forms.Control.ControlCollection)
        'Attempting to remove Event Handlers causes errors
        ' if you don't have the right # of params
        On Error Resume Next
        Dim ctrl As Object
        For Each ctrl In controlsToProcess
            If ctrl.GetType() Is GetType(PageGroup) Then
                RemoveHandler DirectCast(ctrl, PageGroup).LastPageRemoved, AddressOf PageGroup_LastPageRemoved
                RemoveHandler DirectCast(ctrl, PageGroup).SplitPageGroupRequested, AddressOf PageGroup_SplitPageGroupRequested
                RemoveHandler DirectCast(ctrl, PageGroup).SetPageGroupFocus, AddressOf PageGroup_SetFocus
                RemoveHandler DirectCast(ctrl, PageGroup).RequestMoveToNextPageGroup, AddressOf PageGroup_RequestMoveToNextPageGroup
                RemoveHandler DirectCast(ctrl, PageGroup).RequestMoveToPreviousPageGroup, AddressOf PageGroup_RequestMoveToPreviousPageGroup

                RemoveHandler DirectCast(ctrl, PageGroup).EnqueueTab, AddressOf Pass_EnqueueTab
                RemoveHandler DirectCast(ctrl, PageGroup).AddTabRequested, AddressOf Pass_AddTabRequested
                RemoveHandler DirectCast(ctrl, PageGroup).CloseTab, AddressOf Pass_CloseTab
                RemoveHandler DirectCast(ctrl, PageGroup).CloseAllTabs, AddressOf Pass_CloseAllTabs
                RemoveHandler DirectCast(ctrl, PageGroup).CloseAllTabsExceptActive, AddressOf Pass_CloseAllTabsExceptActive
                RemoveHandler DirectCast(ctrl, PageGroup).DetachTabRequested, AddressOf Pass_DetachTabRequested
                RemoveHandler DirectCast(ctrl, PageGroup).PageReceivedFocus, AddressOf Pass_PageReceivedFocus
                RemoveHandler DirectCast(ctrl, PageGroup).SetFocusToThisPage, AddressOf Pass_SetFocusToThisPage
                RemoveHandler DirectCast(ctrl, PageGroup).CheckActivePage, AddressOf Pass_CheckActivePage
                RemoveHandler DirectCast(ctrl, PageGroup).MayIMiddleClickClose, AddressOf Pass_MayIMiddleClickClose
                RemoveHandler DirectCast(ctrl, PageGroup).RequestAppWindowSize, AddressOf Pass_RequestAppWindowSize
            End If
            ' This is a separate If rather than ElseIf, but because both tests use exact types, at
            ' most one block runs per control.
            If ctrl.GetType() Is GetType(PageGroupSplitter) Then
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).SetPageGroupSplitterFocus, AddressOf PageGroupSplitter_SetFocus
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).PageGroupSplitterIsEmpty, AddressOf PageGroupSplitter_PageGroupSplitterIsEmpty
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).RequestUnboundTab, AddressOf PageGroupSplitter_RequestUnboundTab
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).RequestPageGroupOptions, AddressOf PageGroupSplitter_RequestPageGroupOptions

                RemoveHandler DirectCast(ctrl, PageGroupSplitter).EnqueueTab, AddressOf Pass_EnqueueTab
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).AddTabRequested, AddressOf Pass_AddTabRequested
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).CloseTab, AddressOf Pass_CloseTab
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).CloseAllTabs, AddressOf Pass_CloseAllTabs
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).CloseAllTabsExceptActive, AddressOf Pass_CloseAllTabsExceptActive
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).DetachTabRequested, AddressOf Pass_DetachTabRequested
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).PageReceivedFocus, AddressOf Pass_PageReceivedFocus
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).SetFocusToThisPage, AddressOf Pass_SetFocusToThisPage
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).CheckActivePage, AddressOf Pass_CheckActivePage
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).MayIMiddleClickClose, AddressOf Pass_MayIMiddleClickClose
                RemoveHandler DirectCast(ctrl, PageGroupSplitter).RequestAppWindowSize, AddressOf Pass_RequestAppWindowSize
            End If
        Next
    End Sub

#End Region

#Region "Place Panel Methods"

    ''' <summary>
    ''' Pushes the setting into both children and recurses through nested splitters, so every
    ''' PageGroup in this subtree receives it, including the Panel2 child while collapsed. The value
    ''' is kept only in the groups, which is why there is no getter.
    ''' </summary>
    Public WriteOnly Property UseNewTabButtonLeft() As Boolean
        Set(ByVal value As Boolean)
            If Not GetPanel1() Is Nothing Then
                If GetPanel1().GetType() Is GetType(PageGroup) Then
                    DirectCast(GetPanel1(), PageGroup).UseNewTabButtonLeft = value
                ElseIf GetPanel1().GetType() Is GetType(PageGroupSplitter) Then
                    DirectCast(GetPanel1(), PageGroupSplitter).UseNewTabButtonLeft = value
                End If
            End If

            If Not GetPanel2() Is Nothing Then
                If GetPanel2().GetType() Is GetType(PageGroup) Then
                    DirectCast(GetPanel2(), PageGroup).UseNewTabButtonLeft = value
                ElseIf GetPanel2().GetType() Is GetType(PageGroupSplitter) Then
                    DirectCast(GetPanel2(), PageGroupSplitter).UseNewTabButtonLeft = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Collapses this node after one of its two child splitters reports it is empty. The other
    ''' child, the survivor, ends up in Panel1, and its contents are then lifted into this node, so
    ''' one tree level disappears. Nothing happens unless this node is split and both panels hold
    ''' PageGroupSplitters.
    ''' </summary>
    Public Sub PageGroupSplitter_PageGroupSplitterIsEmpty(ByVal sender As Object, ByVal e As EventArgs)
        'begin routine only if this PGS is actually split and has 2
        'PGS in its panels
        If IsSplit Then
            ' Vertical is only a default; it is replaced by the survivor's orientation when the
            ' survivor is itself split.
            Dim newOrientation As Orientation = Orientation.Vertical
            If GetPanel1().GetType() Is GetType(PageGroupSplitter) AndAlso GetPanel2().GetType() Is GetType(PageGroupSplitter) Then
                ' This is a reference test. If the emptied child is in Panel1, the Panel2 child is
                ' moved over. If the Panel2 child emptied, the survivor is already in Panel1 and
                ' the SetPanel2 calls below drop the empty one.
                If CType(GetPanel1(), PageGroupSplitter) Is CType(sender, PageGroupSplitter) Then 'Panel1 PGS is empty, shift P2 PGS to Panel1
                    Dim survivor As PageGroupSplitter = CType(GetPanel2(), PageGroupSplitter)
                    ' SetPanel2 unhooks survivor and collapses Panel2. SetPanel1(survivor) then
                    ' unhooks the empty child and hooks survivor again, so survivor ends up with
                    ' exactly one set of handlers.
                    SetPanel2()
                    SetPanel1(survivor)
                End If

                ' Case 1, the survivor is split: its two child splitters are adopted directly with
                ' the survivor's orientation. Example: the root holds A | B, B holds C stacked
                ' over D, and A empties. B moves into Panel1, then C and D become the root's
                ' stacked panels and B is discarded.
                If CType(GetPanel1(), PageGroupSplitter).IsSplit Then
                    Dim p1 As PageGroupSplitter = CType(CType(GetPanel1(), PageGroupSplitter).GetPanel1(), PageGroupSplitter)
                    Dim p2 As PageGroupSplitter = CType(CType(GetPanel1(), PageGroupSplitter).GetPanel2(), PageGroupSplitter)
                    newOrientation = CType(GetPanel1(), PageGroupSplitter).Orientation
                    ' Emptying the survivor removes its handlers from p1 and p2 and detaches them.
                    ' This keeps them from being wired to two splitters when SetPanel1 and
                    ' SetPanel2 here hook them again. Panel2 is emptied first, so SetPanel1 finds
                    ' nothing there to promote.
                    CType(GetPanel1(), PageGroupSplitter).SetPanel2()
                    CType(GetPanel1(), PageGroupSplitter).SetPanel1()
                    IsSplit = True 'before Orientation, so Mono's SplitContainer places the bar anew
                    Orientation = newOrientation
                    SetPanel1(p1)
                    SetPanel2(p2)
                    ' The adopted halves start centred rather than at the survivor's old bar
                    ' position.
                    CenterSplitter()
                Else
                    ' Case 2, the survivor holds one PageGroup. The group is taken out of the
                    ' survivor, and the survivor's SetPanel1 and SetPanel2 calls unhook it there.
                    ' It is then placed straight into this node's Panel1, which also unhooks and
                    ' drops the survivor, and this node ends unsplit with the group as its only
                    ' child.
                    Dim survivorGroup As PageGroup = CType(CType(GetPanel1(), PageGroupSplitter).GetPanel1(), PageGroup)
                    'clean up the old control's event handlers
                    CType(GetPanel1(), PageGroupSplitter).SetPanel1()
                    CType(GetPanel1(), PageGroupSplitter).SetPanel2()
                    SetPanel1(survivorGroup)
                    SetPanel2() 'an emptied child left in Panel2 is unhooked and removed
                    IsSplit = False
                End If
                ' Focus is re-applied from the root along the per-level flags, because the emptied
                ' subtree has just been removed from the layout.
                SetFocusFromTopControl()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles a group in this node losing its last page. If this node is unsplit and the sender
    ''' really is its Panel1 group, the node reports itself empty so that its parent's
    ''' PageGroupSplitterIsEmpty handler can remove it. A split node ignores the event.
    ''' </summary>
    Public Sub PageGroup_LastPageRemoved(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsSplit Then
            If GetPanel1().GetType() Is GetType(PageGroup) AndAlso GetPanel1() Is CType(sender, PageGroup) Then
                RaiseEvent PageGroupSplitterIsEmpty(Me, EventArgs.Empty)
            Else
                Console.WriteLine("Received focus from PG that PGS is not owner of.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns this unsplit leaf into a split node with two new child splitters, one wrapping the
    ''' existing group pg1 and one wrapping a new group pg2. Nothing changes if this node is already
    ''' split or if Panel1 does not hold a PageGroup.
    ''' </summary>
    Public Sub PageGroup_SplitPageGroupRequested(ByVal sender As Object, ByVal e As SplitPageGroupEventArgs)
        If Not IsSplit Then
            If GetPanel1().GetType() Is GetType(PageGroup) Then
                Dim pg1 As PageGroup = DirectCast(GetPanel1(), PageGroup)
                If e.ThisPage IsNot Nothing AndAlso pg1.PageCountMinusNewTab < 2 Then Exit Sub 'its only tab: the pane stays as it is
                Dim pg2 As PageGroup
                'get a default set of PageGroupOptions so appropriate events are propagated
                Dim optionsArgs As New PageGroupOptionsEventArgs()
                ' The request climbs to the top through PageGroupSplitter_RequestPageGroupOptions,
                ' so the new group is built with the options supplied there, not with anything
                ' kept on this node.
                RaiseEvent RequestPageGroupOptions(Me, optionsArgs)
                pg2 = New PageGroup(optionsArgs.Options)

                'if there is a detached tab to put in this pane, or not?
                If Not e.ThisPage Is Nothing Then
                    ' Close runs while the page still belongs to pg1, then AddPage puts it in pg2,
                    ' and UnClosePage follows once it is there.
                    e.ThisPage.Close(False, False)
                    pg2.AddPage(e.ThisPage, True)
                    e.ThisPage.UnClosePage()
                Else
                    'take a spare tab from the host to fill in this pane
                    Dim args As New TabCloseDetachEventArgs(Nothing, False)
                    ' If no handler fills args.ThisPage, the routine stops before either panel is
                    ' touched, so the layout stays as it was.
                    RaiseEvent RequestUnboundTab(Me, args)
                    If Not args.ThisPage Is Nothing Then
                        pg2.AddPage(args.ThisPage, True)
                    Else
                        Console.Error.WriteLine("Unable to create new tab in new pane.")
                        Exit Sub
                    End If
                End If
                'remove handlers, set panels to null states
                SetPanel1()
                SetPanel2()

                'create new PGS's
                Dim pgs1 As New PageGroupSplitter(pg1)
                Dim pgs2 As New PageGroupSplitter(pg2)
                IsSplit = True 'before Orientation, so Mono's SplitContainer places the bar anew

                ' ToTheRight and Below keep pg1 first (left or top) with pg2 second, while
                ' ToTheLeft and Above put pg2 first. Vertical means side by side and Horizontal
                ' means stacked. Any other direction value is treated as Below.
                If e.NewPageGroupDirection = SplitPageGroupEventArgs.Direction.ToTheRight Then
                    Orientation = Orientation.Vertical
                    SetPanel1(pgs1)
                    SetPanel2(pgs2)
                    IsSplit = True

                ElseIf e.NewPageGroupDirection = SplitPageGroupEventArgs.Direction.ToTheLeft Then
                    Orientation = Orientation.Vertical
                    SetPanel1(pgs2)
                    SetPanel2(pgs1)
                    IsSplit = True

                ElseIf e.NewPageGroupDirection = SplitPageGroupEventArgs.Direction.Above Then
                    Orientation = Orientation.Horizontal
                    SetPanel1(pgs2)
                    SetPanel2(pgs1)
                    IsSplit = True

                Else 'SplitPageGroupEventArgs.Direction.Below then
                    Orientation = Orientation.Horizontal
                    SetPanel1(pgs1)
                    SetPanel2(pgs2)
                    IsSplit = True
                End If
                CenterSplitter()
                SetFocusFromTopControl()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records which panel holds the group that took focus and reports upward with Me as sender, so
    ''' the parent can in turn find this node in one of its own panels. A sender found in neither
    ''' panel is ignored.
    ''' </summary>
    Public Sub PageGroup_SetFocus(ByVal sender As Object, ByVal e As EventArgs)
        If sender.GetType() Is GetType(PageGroup) Then
            If TabPanelSplitContainerMain.Panel1.Controls.Contains(DirectCast(sender, Control)) Then
                _panel1HasFocus = True
                RaiseEvent SetPageGroupSplitterFocus(Me, EventArgs.Empty)
            ElseIf TabPanelSplitContainerMain.Panel2.Controls.Contains(DirectCast(sender, Control)) Then
                _panel1HasFocus = False
                RaiseEvent SetPageGroupSplitterFocus(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same bookkeeping for a child splitter's report. Because it repeats at every level, each node
    ''' on the path from the focused group to the root ends up pointing toward that group.
    ''' </summary>
    Public Sub PageGroupSplitter_SetFocus(ByVal sender As Object, ByVal e As EventArgs)
        If sender.GetType() Is GetType(PageGroupSplitter) Then
            If TabPanelSplitContainerMain.Panel1.Controls.Contains(DirectCast(sender, Control)) Then
                _panel1HasFocus = True
                RaiseEvent SetPageGroupSplitterFocus(Me, EventArgs.Empty)
            ElseIf TabPanelSplitContainerMain.Panel2.Controls.Contains(DirectCast(sender, Control)) Then
                _panel1HasFocus = False
                RaiseEvent SetPageGroupSplitterFocus(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the same args object up, so a page set at the top reaches the splitter that asked for
    ''' it.
    ''' </summary>
    Public Sub PageGroupSplitter_RequestUnboundTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
        RaiseEvent RequestUnboundTab(sender, e)
    End Sub

#End Region

#Region "Keep Focus Method"

    ''' <summary>
    ''' After the bar is dragged, focus is put back on the last focused group, starting from the
    ''' root.
    ''' </summary>
    Public Sub SplitContainer_SplitterMoved(ByVal sender As Object, ByVal e As SplitterEventArgs) Handles TabPanelSplitContainerMain.SplitterMoved
        'put the focus on the controls in the panel that had focus
        SetFocusFromTopControl()
    End Sub

    ''' <summary>
    ''' Forwards a child's options request, so a request started by a splitting leaf reaches the
    ''' outermost node's owner.
    ''' </summary>
    Public Sub PageGroupSplitter_RequestPageGroupOptions(ByVal sender As Object, ByVal e As PageGroupOptionsEventArgs)
        RaiseEvent RequestPageGroupOptions(sender, e)
    End Sub

    ''' <summary>
    ''' Raised by a splitting leaf to obtain options for its new group; the leaf reads e.Options
    ''' after raising it.
    ''' </summary>
    Public Event RequestPageGroupOptions(ByVal sender As Object, ByVal e As PageGroupOptionsEventArgs)


    ''' <summary>
    ''' Climbs to the outermost splitter and calls DoFocusNow there. A parent node is recognised
    ''' only by the exact chain this control, SplitterPanel, SplitContainer3DBar, PageGroupSplitter;
    ''' when that chain breaks, this node is treated as the root.
    ''' </summary>
    Public Sub SetFocusFromTopControl()
        If Not Parent Is Nothing AndAlso Parent.GetType() Is GetType(SplitterPanel) AndAlso Not Parent.Parent Is Nothing AndAlso Parent.Parent.GetType() Is GetType(SplitContainer3DBar) AndAlso Not Parent.Parent.Parent Is Nothing AndAlso Parent.Parent.Parent.GetType() Is GetType(PageGroupSplitter) Then
            Dim pgs As PageGroupSplitter = CType(Parent.Parent.Parent, PageGroupSplitter)
            pgs.SetFocusFromTopControl()
        Else
            DoFocusNow()
        End If
    End Sub

    ''' <summary>
    ''' Focuses one leaf group below this node and records the chosen side in the flag. A
    ''' forcedPanel of 0 follows _panel1HasFocus, 1 forces Panel1 and 2 forces Panel2.
    ''' nextForcedPanel is passed as both arguments to a child splitter, so the choice repeats at
    ''' every lower level. Example: DoFocusNow(2, 1) takes Panel2 here and Panel1 at every level
    ''' beneath, reaching the first group of that subtree.
    ''' </summary>
    Public Sub DoFocusNow(Optional ByVal forcedPanel As Integer = 0, Optional ByVal nextForcedPanel As Integer = 0)
        ' _isSplit is tested first, so forcing 2 on an unsplit node still selects Panel1.
        If _isSplit = False OrElse forcedPanel = 1 OrElse (forcedPanel <> 2 AndAlso _panel1HasFocus = True) Then
            _panel1HasFocus = True
            For Each c As Object In TabPanelSplitContainerMain.Panel1.Controls
                If c.GetType() Is GetType(PageGroup) Then
                    DirectCast(c, PageGroup).Focus()
                    Exit For
                ElseIf c.GetType() Is GetType(PageGroupSplitter) Then
                    DirectCast(c, PageGroupSplitter).DoFocusNow(nextForcedPanel, nextForcedPanel)
                    Exit For
                End If
            Next
        Else
            _panel1HasFocus = False
            For Each c As Object In TabPanelSplitContainerMain.Panel2.Controls
                If c.GetType() Is GetType(PageGroup) Then
                    DirectCast(c, PageGroup).Focus()
                    Exit For
                ElseIf c.GetType() Is GetType(PageGroupSplitter) Then
                    DirectCast(c, PageGroupSplitter).DoFocusNow(nextForcedPanel, nextForcedPanel)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only a left double-click on the bar recentres it. e.X and e.Y are in the container's client
    ''' coordinates, the same space SplitterRectangle uses.
    ''' </summary>
    Sub TabPanelSplitContainerMain_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TabPanelSplitContainerMain.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If TabPanelSplitContainerMain.SplitterRectangle.Contains(e.X, e.Y) Then
                'the splitter was double clicked, so center the splitter
                CenterSplitter()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus to the next group in layout order. If focus is in this node's Panel1 and the
    ''' node is split, the first group of Panel2 comes next; otherwise the parent node is asked, and
    ''' at the root focus wraps to the first group. Example: the root holds A | X, and X holds B
    ''' over C, with focus in B. B's node is unsplit and defers to X, whose flag points at Panel1,
    ''' so C is focused.
    ''' </summary>
    Private Sub PageGroup_RequestMoveToNextPageGroup(ByVal sender As Object, ByVal e As EventArgs)
        If _panel1HasFocus AndAlso _isSplit Then
            DoFocusNow(2, 1)
        ElseIf Not Parent Is Nothing AndAlso Parent.GetType() Is GetType(SplitterPanel) AndAlso Not Parent.Parent Is Nothing AndAlso Parent.Parent.GetType() Is GetType(SplitContainer3DBar) AndAlso Not Parent.Parent.Parent Is Nothing AndAlso Parent.Parent.Parent.GetType() Is GetType(PageGroupSplitter) Then
            CType(Parent.Parent.Parent, PageGroupSplitter).PageGroup_RequestMoveToNextPageGroup(sender, e)
        Else
            DoFocusNow(1, 1)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of the next-group move. If focus is in Panel2, DoFocusNow(1, 2) picks the last group
    ''' of Panel1's subtree. Otherwise the parent is asked, and at the root focus wraps to the last
    ''' group through DoFocusNow(2, 2).
    ''' </summary>
    Private Sub PageGroup_RequestMoveToPreviousPageGroup(ByVal sender As Object, ByVal e As EventArgs)
        If Not _panel1HasFocus Then
            DoFocusNow(1, 2)
        ElseIf Not Parent Is Nothing AndAlso Parent.GetType() Is GetType(SplitterPanel) AndAlso Not Parent.Parent Is Nothing AndAlso Parent.Parent.GetType() Is GetType(SplitContainer3DBar) AndAlso Not Parent.Parent.Parent Is Nothing AndAlso Parent.Parent.Parent.GetType() Is GetType(PageGroupSplitter) Then
            CType(Parent.Parent.Parent, PageGroupSplitter).PageGroup_RequestMoveToPreviousPageGroup(sender, e)
        Else
            DoFocusNow(2, 2)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Offers the wheel delta and point to the Panel1 child and, when split, to the Panel2 child,
    ''' recursing through nested splitters. It returns True if any group reports True. Or, unlike
    ''' OrElse, evaluates both operands, so every group is still informed after one has returned
    ''' True.
    ''' </summary>
    Public Function InformMouseWheel(ByVal delta As Integer, ByVal p As Point) As Boolean
        Dim result As Boolean = False

        Dim obj As Object = GetPanel1()
        If obj.GetType() Is GetType(PageGroup) Then
            result = result Or CType(obj, PageGroup).InformMouseWheel(delta, p)
        ElseIf obj.GetType() Is GetType(PageGroupSplitter) Then
            result = result Or CType(obj, PageGroupSplitter).InformMouseWheel(delta, p)
        End If

        If IsSplit Then
            obj = GetPanel2()
            If obj.GetType() Is GetType(PageGroup) Then
                result = result Or CType(obj, PageGroup).InformMouseWheel(delta, p)
            ElseIf obj.GetType() Is GetType(PageGroupSplitter) Then
                result = result Or CType(obj, PageGroupSplitter).InformMouseWheel(delta, p)
            End If
        End If

        Return result

    End Function


    ''' <summary>
    ''' Raised with Me as sender whenever a group below this node takes focus, so the parent's
    ''' PageGroupSplitter_SetFocus can update its own flag.
    ''' </summary>
    Public Event SetPageGroupSplitterFocus(ByVal sender As Object, ByVal e As EventArgs)

End Class
