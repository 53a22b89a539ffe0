''' <summary>
''' A user control that shows one pane: a strip of tabs (PanelTabs) above the content of the active
''' page (PanelContent). It owns the page list, the hit rectangles, the scroll state and the
''' drag-and-drop handling, and it raises events so the hosting form can close, detach, split or
''' refocus.
''' </summary>
Public Class PageGroup

    'Create a new cursor for dragging operations
    Private Shared CursorMemoryStream As New IO.MemoryStream(My.Resources.Dragging)
    Private Shared DraggingCursor As New Cursor(CursorMemoryStream)


    ''' <summary>
    ''' DoNotMove: no drag possible. ClickedAndReady: set by MouseDown on a tab, so the next
    ''' MouseMove may start a drag. Dragging: set while a PageDragDrop is over the strip.
    ''' </summary>
    Private Enum MouseDragState
        DoNotMove = 0
        ClickedAndReady = 1
        Dragging = 2
    End Enum

    'Intelli-sense generates this when you use an event.
    'The naming convention recommended by the .Net standards is to use EventType instead of just Event name
    'EventType is declared as a delegate.  It is undocumented, but I followed the same convention
    Public Delegate Sub AddTabRequestedEventHandler(sender As Object, e As System.EventArgs)
    Public Delegate Sub LastPageRemovedEventHandler(sender As Object, e As System.EventArgs)
    Public Delegate Sub CloseTabEventHandler(sender As Object, e As TabCloseDetachEventArgs)
    Public Delegate Sub CloseAllTabsEventHandler(sender As Object, e As TabCloseDetachEventArgs)
    Public Delegate Sub CloseAllTabsExceptActiveEventHandler(sender As Object, e As TabCloseDetachEventArgs)
    Public Delegate Sub EnqueueTabEventHandler(sender As Object, e As TabCloseDetachEventArgs)
    Public Delegate Sub DetachTabRequestedEventHandler(sender As Object, e As TabCloseDetachEventArgs)
    Public Delegate Sub SplitPageGroupRequestedEventHandler(sender As Object, e As SplitPageGroupEventArgs)
    Public Delegate Sub SetPageGroupFocusEventHandler(sender As Object, e As System.EventArgs)    'to inform the form to set keyboard focus to this whole page group
    Public Delegate Sub SetFocusToThisPageEventHandler(sender As Object, e As System.EventArgs) 'to inform the form to set keyboard focus to as inner Page
    Public Delegate Sub PageReceivedFocusEventHandler(sender As Object, e As System.EventArgs)
    Public Delegate Sub CheckActivePageEventHandler(sender As Object, e As CheckActivePageEventArgs)
    Public Delegate Sub RequestMoveToPreviousPageGroupEventHandler(sender As Object, e As System.EventArgs)
    Public Delegate Sub RequestMoveToNextPageGroupEventHandler(sender As Object, e As System.EventArgs)
    Public Delegate Sub MayIMiddleClickCloseEventHandler(sender As Object, e As YesOrNoEventArgs)
    Public Delegate Sub RequestAppWindowSizeEventHandler(sender As Object, e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)

    Public Event AddTabRequested As AddTabRequestedEventHandler
    Public Event LastPageRemoved As LastPageRemovedEventHandler
    Public Event CloseTab As CloseTabEventHandler
    Public Event CloseAllTabs As CloseAllTabsEventHandler
    Public Event CloseAllTabsExceptActive As CloseAllTabsExceptActiveEventHandler
    Public Event EnqueueTab As EnqueueTabEventHandler
    Public Event DetachTabRequested As DetachTabRequestedEventHandler
    Public Event SplitPageGroupRequested As SplitPageGroupRequestedEventHandler
    Public Event SetPageGroupFocus As SetPageGroupFocusEventHandler
    Public Event SetFocusToThisPage As SetFocusToThisPageEventHandler
    Public Event PageReceivedFocus As PageReceivedFocusEventHandler
    Public Event CheckActivePage As CheckActivePageEventHandler
    Public Event RequestMoveToPreviousPageGroup As RequestMoveToPreviousPageGroupEventHandler
    Public Event RequestMoveToNextPageGroup As RequestMoveToNextPageGroupEventHandler
    Public Event MayIMiddleClickClose As MayIMiddleClickCloseEventHandler
    Public Event RequestAppWindowSize As RequestAppWindowSizeEventHandler


    ''' <summary>
    ''' UseNewTabButtonLeft is set only after InitializeComponent because its setter modifies _pages
    ''' and refreshes PanelTabs.
    ''' </summary>
    Public Sub New(ByVal pgo As PageGroupOptions)

        'This call is required by the designer.
        InitializeComponent()

        'Set the color blend for the active tab
        With _activeTabColorBlend
            ' Goldenrod fades to the control colour over the first 8 % of the blend. ColorBlend
            ' positions must start at 0.0, end at 1.0, and have as many entries as Colors.
            .Colors = {Color.Goldenrod, SystemColors.ControlLightLight, SystemColors.ControlLightLight}
            .Positions = {0.0, 0.08, 1.0}
        End With

        'Configure the font. Try to use Tahoma, which looks better than the defaults like "Arial" or "Microsoft Sans Serif." Failing that, go to a generic fallback SansSerif
        Try
            ' The FontFamily constructor throws ArgumentException when the named family is not
            ' installed, which the Catch turns into the generic sans-serif family.
            _TD_TabTextFontFamily = New FontFamily("Tahoma")
        Catch
            _TD_TabTextFontFamily = New FontFamily(Drawing.Text.GenericFontFamilies.SansSerif)
        End Try

        UseNewTabButtonLeft = pgo.UseNewTabButtonOnLeft

    End Sub

    Public Sub PageGroup_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' TimerResetScrollOffset has a 1 ms interval and stops itself, so this gives a single
        ' offset reset and repaint just after load.
        TimerResetScrollOffset.Start()
    End Sub

    Private Sub Page_Closing(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        RaiseEvent CloseTab(sender, e)
    End Sub

    Private Sub Page_Closed(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)

        ' EnqueueTab is raised before RemovePage, while the page is still in this group.
        If Not e.DoNotEnqueueTab Then
            RaiseEvent EnqueueTab(Me, e)
        End If
        RemovePage(e.ThisPage)

    End Sub

    ''' <summary>
    ''' The custom dragging cursor is shown only for a Move effect. A refused drop shows the "No"
    ''' cursor.
    ''' </summary>
    Private Sub PanelTabs_GiveFeedback(sender As Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles PanelTabs.GiveFeedback

        'Use the default cursor for that drag/drop operation
        If e.Effect = DragDropEffects.None Then
            e.UseDefaultCursors = True
            Cursor.Current = Cursors.No
        ElseIf (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then
            e.UseDefaultCursors = False
            Cursor.Current = DraggingCursor    'create a custom cursor by banging on software until something works
        Else
            e.UseDefaultCursors = True
            Cursor.Current = Cursors.Arrow
        End If

    End Sub

    Private Sub PanelTabs_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles PanelTabs.DragOver

        'Set to false until proven there's a valid dragging location of a tab in this panel
        'Keep moving up as we sift through all possibile conditions
        e.Effect = DragDropEffects.None

        'First - is this a page dragging clone?
        If e.Data.GetDataPresent(GetType(PageDragDrop)) Then

            'Were we already set to scroll?
            _currentMouseDragState = MouseDragState.Dragging
            ' The timers start only when not already running, so repeated DragOver events do not
            ' restart the initial delay. While the cursor is over a scroll rectangle, Effect stays
            ' None.
            If Not TimerScrollLeft.Enabled AndAlso _scrollLeftHitRectangle.Contains(PanelTabs.PointToClient(Control.MousePosition)) Then
                'the timer isn't running yet.  Check if we hit one of the scroll rectangles and scroll. 
                TimerScrollRight.Stop()                             'stop the right scroll timer if it's running. Cursor should not sit in both hitboxes at once
                _okayToScrollLeft = True
                TimerScrollLeft.Interval = _TD_ScrollStartInterval
                TimerScrollLeft.Start()
            ElseIf Not TimerScrollRight.Enabled AndAlso _scrollRightHitRectangle.Contains(PanelTabs.PointToClient(Control.MousePosition)) Then
                TimerScrollLeft.Stop()                              'stop the left scroll timer if it's running. Cursor should not sit in both hitboxes at once
                _okayToScrollRight = True
                TimerScrollRight.Interval = _TD_ScrollStartInterval
                TimerScrollRight.Start()

            ElseIf _insertDragDropLast Then
                'do not worry about left/right scrolling.  Just columng last
                If _useNewTabButtonLeft Then
                    ' A drop into the last slot is accepted only when the new-tab button is on the
                    ' left. Otherwise Effect stays None.
                    e.Effect = DragDropEffects.Move
                End If
            Else
                'we are in the tab panel.  am I in any rectangle at all?
                If PanelTabs.PointToClient(Control.MousePosition).X > _LeftToolBoxWidthActual AndAlso PanelTabs.PointToClient(Control.MousePosition).X < PanelTabs.Width - _TD_RightToolBoxWidth AndAlso PanelTabs.PointToClient(Control.MousePosition).Y >= 0 AndAlso PanelTabs.PointToClient(Control.MousePosition).Y < PanelTabs.Height Then

                    'we're in the tab panel.  loop through every page's hitbox
                    Dim inNoTabsRectangle As Boolean = True
                    Dim p As Page
                    For Each p In _pages
                        ' The same horizontal bounds as the drop test exclude the left and right
                        ' toolboxes, so a drop over them is refused.
                        If p.TabDragRectangle.Contains(PanelTabs.PointToClient(Control.MousePosition)) Then
                            inNoTabsRectangle = False
                            Exit For
                        End If
                    Next

                    'Allow the dragging if we are in a tab's rectangle
                    If Not inNoTabsRectangle Then
                        e.Effect = DragDropEffects.Move
                    End If

                End If

            End If

            ' Repainted on every DragOver so the drop indicator follows the cursor.
            PanelTabs.Refresh()
        End If

    End Sub

    Private Sub PanelTabs_DragLeave(sender As Object, e As System.EventArgs) Handles PanelTabs.DragLeave
        ' A drag that leaves or is cancelled over a scroll arrow ends its scrolling, as a drop does.
        TimerScrollLeft.Stop()
        TimerScrollRight.Stop()
        _okayToScrollLeft = False
        _okayToScrollRight = False
        _currentMouseDragState = MouseDragState.DoNotMove
        PanelTabs.Refresh()
    End Sub

    Private Sub PanelTabs_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles PanelTabs.DragDrop

        'Regardless, stop the left/right scroll timers
        TimerScrollLeft.Stop()
        TimerScrollRight.Stop()

        'First - is this a page dragging clone?
        If e.Data.GetDataPresent(GetType(PageDragDrop)) Then

            'we have a legit drop
            e.Effect = DragDropEffects.Move

            'Get our dragging object
            Dim pdd As PageDragDrop = e.Data.GetData(GetType(PageDragDrop))

            'If this is reordering in the same pagegroup, the PageCountMinusNewTab needs to be > 1 to do 
            If pdd.OldPageGroupOwner IsNot Me OrElse PageCountMinusNewTab > 1 Then

                ' Both groups are flagged while the page leaves one list and enters the other. The
                ' flags are cleared again below once both lists are consistent.
                _suppressFocusChangeRefresh = True
                pdd.OldPageGroupOwner._suppressFocusChangeRefresh = True

                If _insertDragDropLast AndAlso _useNewTabButtonLeft Then
                    'Special case, drop to last spot
                    If _pages.Count >= 1 Then
                        'Check that it's not just being dropped on itself
                        If pdd.PageDragging IsNot _pages(_pages.Count - 1) Then
                            'we checked _pages.Count>=1, making sure the Items(Count-1) actually exists
                            pdd.OldPageGroupOwner.RemovePage(pdd.PageDragging, True)
                            InsertPage(_pages.Count, pdd.PageDragging, True) 'last, wherever new pages go
                        End If
                    End If

                Else

                    'Check again what rectangle we dropped on, so we know where to insert it
                    If PanelTabs.PointToClient(Control.MousePosition).X > _LeftToolBoxWidthActual AndAlso PanelTabs.PointToClient(Control.MousePosition).X < PanelTabs.Width - _TD_RightToolBoxWidth AndAlso PanelTabs.PointToClient(Control.MousePosition).Y >= 0 AndAlso PanelTabs.PointToClient(Control.MousePosition).Y < PanelTabs.Height Then

                        'we're in the tab panel.  loop through every page's hitbox
                        Dim p As Page
                        For Each p In _pages
                            ' Dropping a tab on its own rectangle does nothing.
                            If p IsNot pdd.PageDragging Then
                                If p.TabDragRectangle.Contains(PanelTabs.PointToClient(Control.MousePosition)) Then
                                    'do the deed
                                    pdd.OldPageGroupOwner.RemovePage(pdd.PageDragging, True)
                                    ' IndexOf(p) is evaluated after the dragged page has been
                                    ' removed, so the page lands just before p. Example: [A, B,
                                    ' C], drag A onto C: removal gives [B, C], IndexOf(C) = 1,
                                    ' result [B, A, C]. Dragging C onto A gives [C, A, B].
                                    InsertPage(_pages.IndexOf(p), pdd.PageDragging, True) 'avoid a panel refresh
                                    ' Exit For is required: RemovePage and InsertPage have just
                                    ' changed _pages, and continuing a For Each over a modified
                                    ' List throws InvalidOperationException.
                                    Exit For
                                End If
                            End If
                        Next

                    End If
                End If

                'refresh the extra page if we are sending to a different pagegroup
                If pdd.OldPageGroupOwner IsNot Me Then
                    ' Both calls above passed suppressRefresh, so the source group has to be
                    ' repainted here.
                    pdd.OldPageGroupOwner.PanelTabs.Refresh()
                End If

                _suppressFocusChangeRefresh = False
                pdd.OldPageGroupOwner._suppressFocusChangeRefresh = False

                'give the page lets a second try to give us feedback when closed already
                pdd.PageDragging.UnClosePage()

                ' Raised with the page that is now active in this group, which is the dropped page
                ' when a move took place.
                RaiseEvent PageReceivedFocus(ActivePage, System.EventArgs.Empty)
            End If

        End If

        _currentMouseDragState = MouseDragState.DoNotMove
        PanelTabs.Refresh()

    End Sub

    Private Sub PanelTabs_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelTabs.MouseMove

        ' _okayToClose is set by a press on the close X or a middle press on a tab, and it blocks
        ' dragging so that such a press never turns into a drag.
        If Not _okayToClose AndAlso Not _currentMouseDragState = MouseDragState.DoNotMove Then
            'start a drag operation 
            If e.Button = Windows.Forms.MouseButtons.Left Then
                If _currentMouseDragState = MouseDragState.ClickedAndReady Then
                    If ActivePage IsNot Nothing AndAlso ActivePage.GetType IsNot GetType(Page_NewTab) Then
                        'Did we move at least a pixel?
                        If Not ActivePage.TabDragRectangle.Contains(e.X, e.Y) Then
                            'to drag anything, it MUST be the active page
                            'set to move and start the action of dragging/moving
                            PanelTabs.DoDragDrop(New PageDragDrop(ActivePage, Me), DragDropEffects.Move)
                            'anything here will NOT run until the drag operation it complete.
                        End If
                    End If
                End If
            Else
                ' Moving with any other button cancels a pending drag.
                _currentMouseDragState = MouseDragState.DoNotMove
            End If
        End If

    End Sub

    Private Sub PanelTabs_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelTabs.MouseUp

        'Have we already clicked one of the special X areas, on the correct page?
        'do this instead of insisting that the mouse not move down and also back up (that looks stupid)
        If _okayToClose AndAlso e.Button = Windows.Forms.MouseButtons.Left AndAlso _closeHitRectangle.Contains(e.X, e.Y) AndAlso ActivePage IsNot Nothing Then
            ActivePage.Close(True, True)


        ElseIf _okayToClose AndAlso e.Button = Windows.Forms.MouseButtons.Middle AndAlso _activePage.TabHitRectangle.Contains(e.X, e.Y) Then
            Dim mayClose As New YesOrNoEventArgs
            ' MayIMiddleClickClose is asked again on release, so a handler can refuse between
            ' press and release.
            RaiseEvent MayIMiddleClickClose(Me, mayClose)

            If mayClose.Answer Then
                ActivePage.Close(True, True)
            End If


        ElseIf _okayToAdd AndAlso _newTabHitRectangle.Contains(e.X, e.Y) Then
            'we're all good
            RaiseEvent AddTabRequested(Me, EventArgs.Empty)

        ElseIf _okayToIcon AndAlso _currentMouseDragState <> MouseDragState.Dragging AndAlso _iconHitRectangle.Contains(e.X, e.Y) Then
            'We've open the form's context menu
            ContextMenuStripIcon.Show(PanelTabs, New Point(_iconHitRectangle.X, _iconHitRectangle.Y + _iconHitRectangle.Height))
            ' The highlight is cleared in ContextMenuStripIcon_Closed.
            _iconBoxHighlight = True
        End If

        'if we aren't dragging, then whether we were clicking/dragging before or not, make sure everything is false and cleared out.

        'Stop the scroll lists
        TimerScrollLeft.Stop()
        ' Every release ends hold-to-scroll and disarms all pending actions, whatever was hit.
        TimerScrollRight.Stop()

        'Always reset values for the next click
        _currentMouseDragState = MouseDragState.DoNotMove
        _okayToIcon = False
        _okayToClose = False
        _okayToAdd = False
        _okayToScrollLeft = False
        _okayToScrollRight = False


    End Sub
    Private Sub PanelTabs_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelTabs.MouseDown

        ' All flags are reset first, so state left by a press whose release happened elsewhere
        ' cannot carry over.
        _currentMouseDragState = MouseDragState.DoNotMove
        _okayToIcon = False
        _okayToClose = False
        _okayToAdd = False
        _okayToScrollLeft = False
        _okayToScrollRight = False

        ' This only arms the add. AddTabRequested is raised on MouseUp if the pointer is still
        ' inside the new-tab rectangle. The X limit keeps the part of the rectangle under the
        ' right toolbox from counting.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso _newTabHitRectangle.Contains(e.X, e.Y) AndAlso e.X < PanelTabs.Width - _TD_RightToolBoxWidth - 1 Then
            _okayToAdd = True

        ElseIf e.Button = Windows.Forms.MouseButtons.Middle Then
            'is this a call for closing the tab by middle mouse button?
            Dim mayClose As New YesOrNoEventArgs
            RaiseEvent MayIMiddleClickClose(Me, mayClose)
            If mayClose.Answer Then
                For Each p As Page In _pages
                    If p.GetType IsNot GetType(Page_NewTab) Then
                        If p.TabHitRectangle.Contains(e.X, e.Y) Then
                            If p IsNot ActivePage Then
                                ActivePage = p
                            Else
                                ActivePage.Focus()
                            End If
                            _okayToClose = True
                            Exit For
                        End If
                    End If
                Next
            End If


        ElseIf e.Button = Windows.Forms.MouseButtons.Right AndAlso _newTabHitRectangle.Contains(e.X, e.Y) Then
            'We've open the form's context menu
            ContextMenuStripAdd.Show(PanelTabs, New Point(_newTabHitRectangle.X, _newTabHitRectangle.Y + _newTabHitRectangle.Height))
            _newTabBoxHighlight = True

        ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso _scrollLeftHitRectangle.Contains(e.X, e.Y) AndAlso _ableToScrollLeft Then
            'scroll left
            _okayToScrollLeft = True
            ' The offset is 0 or negative; left scrolling moves it toward 0 and clamps. Example:
            ' -25 + 10 = -15; -5 + 10 = 5, clamped to 0.
            _tabScrollOffset += _TD_ScrollPixelAmount
            If _tabScrollOffset > 0 Then _tabScrollOffset = 0

            TimerScrollLeft.Interval = _TD_ScrollStartInterval
            TimerScrollLeft.Start()


        ElseIf e.Button = Windows.Forms.MouseButtons.Left AndAlso _scrollRightHitRectangle.Contains(e.X, e.Y) AndAlso _ableToScrollRight Then
            'scroll right
            _okayToScrollRight = True
            ' There is no lower bound here. Only _ableToScrollRight stops further right scrolling.
            _tabScrollOffset -= _TD_ScrollPixelAmount

            TimerScrollRight.Interval = _TD_ScrollStartInterval
            TimerScrollRight.Start()


        ElseIf e.X > _LeftToolBoxWidthActual + 1 AndAlso e.X < PanelTabs.Width - _TD_RightToolBoxWidth - 1 Then
            'we clicked within the page boundries.  if we hit an X somewhere, go ahead and set it to close.
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso _iconHitRectangle.Contains(e.X, e.Y) Then
                _okayToIcon = True
            End If
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso _closeHitRectangle.Contains(e.X, e.Y) Then
                _okayToClose = True
            End If

            'If the above condition wasn't met, check if we hit the active tab
            For Each p As Page In _pages
                If p.GetType IsNot GetType(Page_NewTab) AndAlso p.TabHitRectangle.Contains(e.X, e.Y) Then
                    If p IsNot ActivePage Then
                        ActivePage = p
                    Else
                        ActivePage.Focus()
                    End If

                    'At this point, ActivePage = oldpage.  And if we clicked on something that WAS active, it could be dragging time.
                    _currentMouseDragState = MouseDragState.ClickedAndReady

                    ' A right click first activates the tab, so the menu acts on the tab under the
                    ' cursor.
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        'Context menu - options here are not restricted by   the _okay value
                        ContextMenuStripIcon.Show(PanelTabs, New Point(e.X, e.Y))
                    End If

                    Exit For
                End If
            Next
        End If

        PanelTabs.Refresh()

    End Sub

    Public Function AddPage(newPage As Page, Optional suppressRefresh As Boolean = False) As Page

        If newPage IsNot Nothing Then
            _suppressFocusChangeRefresh = True
            'add it - refresh tabs - select it as active
            If _newPageOnRight Then
                ' The "new tab" placeholder, when present, is always kept last; new pages go in
                ' just before it.
                If _pages.Count > 0 AndAlso Pages(_pages.Count - 1).GetType Is GetType(Page_NewTab) Then
                    _pages.Insert(_pages.Count - 1, newPage)
                Else
                    _pages.Add(newPage) 'add but make sure "add new tab" always stays on the end 
                End If
            Else
                ' Inserting at 0 leaves a trailing placeholder in last place.
                _pages.Insert(0, newPage)
            End If

            ' The page is activated before its handlers are wired, so events it raises while being
            ' shown are not seen by this group.
            ActivePage = newPage
            ' This list must match the RemoveHandler list in RemovePage. Adding a page twice
            ' without RemovePage in between would subscribe it twice.
            AddHandler newPage.Closing, AddressOf Page_Closing
            AddHandler newPage.Closed, AddressOf Page_Closed
            AddHandler newPage.FocusToThisPage, AddressOf Page_FocusToThisPage
            AddHandler newPage.SetThisPageAsActive, AddressOf Page_SetThisPageAsActive
            AddHandler newPage.PageReceivedFocus, AddressOf Page_PageReceivedFocus
            AddHandler newPage.RequestOpenActiveTabContextMenu, AddressOf Page_RequestOpenActiveTabContextMenu
            AddHandler newPage.RequestOpenActiveTabPaneContextMenu, AddressOf Page_RequestOpenActiveTabPaneContextMenu
            AddHandler newPage.RedrawTabPanel, AddressOf Page_RedrawTabPanel
            AddHandler newPage.RequestMoveToNextPage, AddressOf Page_RequestMoveToNextPage
            AddHandler newPage.RequestMoveToPreviousPage, AddressOf Page_RequestMoveToPreviousPage
            AddHandler newPage.RequestMoveToNextPageGroup, AddressOf Page_RequestMoveToNextPageGroup
            AddHandler newPage.RequestMoveToPreviousPageGroup, AddressOf Page_RequestMoveToPreviousPageGroup
            AddHandler newPage.RequestAppWindowSize, AddressOf Page_RequestAppWindowSize


            If Not suppressRefresh Then PanelTabs.Refresh()
            _suppressFocusChangeRefresh = False
        End If
        Return newPage

    End Function

    Public Function InsertPage(index As Integer, newPage As Page, Optional suppressRefresh As Boolean = False) As Page

        If newPage IsNot Nothing Then
            _suppressFocusChangeRefresh = True

            ' The caller must pass an index at or before the placeholder to keep it last.
            ' Drag-and-drop passes the index of an existing real tab.
            _pages.Insert(index, newPage) 'add but make sure "add new tab" always stays on the end
            ActivePage = newPage

            AddHandler newPage.Closing, AddressOf Page_Closing
            AddHandler newPage.Closed, AddressOf Page_Closed
            AddHandler newPage.FocusToThisPage, AddressOf Page_FocusToThisPage
            AddHandler newPage.SetThisPageAsActive, AddressOf Page_SetThisPageAsActive
            AddHandler newPage.PageReceivedFocus, AddressOf Page_PageReceivedFocus
            AddHandler newPage.RequestOpenActiveTabContextMenu, AddressOf Page_RequestOpenActiveTabContextMenu
            AddHandler newPage.RequestOpenActiveTabPaneContextMenu, AddressOf Page_RequestOpenActiveTabPaneContextMenu
            AddHandler newPage.RedrawTabPanel, AddressOf Page_RedrawTabPanel
            AddHandler newPage.RequestMoveToNextPage, AddressOf Page_RequestMoveToNextPage
            AddHandler newPage.RequestMoveToPreviousPage, AddressOf Page_RequestMoveToPreviousPage
            AddHandler newPage.RequestMoveToNextPageGroup, AddressOf Page_RequestMoveToNextPageGroup
            AddHandler newPage.RequestMoveToPreviousPageGroup, AddressOf Page_RequestMoveToPreviousPageGroup
            AddHandler newPage.RequestAppWindowSize, AddressOf Page_RequestAppWindowSize

            If Not suppressRefresh Then PanelTabs.Refresh()
            _suppressFocusChangeRefresh = False
        End If
        Return newPage
    End Function

    Public Function GetRealIndex(p As Page) As Integer

        ' If p is not in the list, the loop ends without Return and the caller gets 0.
        For i As Integer = 0 To _pages.Count - 1
            If _pages(i) Is p Then 'no p.Equals allowed, because equals will go -1=Newtab equals any existing page
                Return i
            End If
        Next

    End Function

    'This is "normal" removal without any events raised.  
    Public Function RemovePage(ByRef oldPage As Page, Optional suppressRefresh As Boolean = False) As Page

        If oldPage IsNot Nothing Then
            _suppressFocusChangeRefresh = True
            'Remove handlers
            RemoveHandler oldPage.Closing, AddressOf Page_Closing
            RemoveHandler oldPage.Closed, AddressOf Page_Closed
            RemoveHandler oldPage.FocusToThisPage, AddressOf Page_FocusToThisPage
            RemoveHandler oldPage.SetThisPageAsActive, AddressOf Page_SetThisPageAsActive
            RemoveHandler oldPage.PageReceivedFocus, AddressOf Page_PageReceivedFocus
            RemoveHandler oldPage.RequestOpenActiveTabContextMenu, AddressOf Page_RequestOpenActiveTabContextMenu
            RemoveHandler oldPage.RequestOpenActiveTabPaneContextMenu, AddressOf Page_RequestOpenActiveTabPaneContextMenu
            RemoveHandler oldPage.RedrawTabPanel, AddressOf Page_RedrawTabPanel
            RemoveHandler oldPage.RequestMoveToNextPage, AddressOf Page_RequestMoveToNextPage
            RemoveHandler oldPage.RequestMoveToPreviousPage, AddressOf Page_RequestMoveToPreviousPage
            RemoveHandler oldPage.RequestMoveToNextPageGroup, AddressOf Page_RequestMoveToNextPageGroup
            RemoveHandler oldPage.RequestMoveToPreviousPageGroup, AddressOf Page_RequestMoveToPreviousPageGroup
            RemoveHandler oldPage.RequestAppWindowSize, AddressOf Page_RequestAppWindowSize

            ' The replacement active page is chosen while oldPage is still in the list, so IndexOf
            ' gives its current slot. Removing it first would shift the indices. Example with [A,
            ' B, C, new tab], PageCountMinusNewTab = 3: removing C (index 2, 2 >= 2) activates B;
            ' removing B (index 1) activates its right neighbour C; removing A activates B.
            If oldPage Is ActivePage Then
                'Special case - if we are about to remove the active page
                If PageCountMinusNewTab > 1 Then
                    'if this is at least NOT the last page, activate another page when this page is gone
                    If _pages.IndexOf(oldPage) >= (PageCountMinusNewTab - 1) Then
                        'rightmost
                        If _pages.IndexOf(oldPage) > 0 Then
                            ActivePage = _pages(_pages.IndexOf(oldPage) - 1)
                        Else
                            ActivePage = _pages(0)
                        End If
                    ElseIf _pages.IndexOf(oldPage) + 1 <= (PageCountMinusNewTab - 1) Then
                        'right neighbor
                        ActivePage = _pages(_pages.IndexOf(oldPage) + 1)
                    ElseIf _pages.IndexOf(oldPage) > 0 Then
                        'right neighbor was not available. Instead try the left neighbor
                        ActivePage = _pages(_pages.IndexOf(oldPage) - 1)
                    Else
                        ActivePage = _pages(0)
                    End If

                    _pages.Remove(oldPage)

                Else
                    'This is the last page.  
                    _activePage = Nothing 'can't use ActivePage property because that will enforce something to be active and won't let it be set to nothing
                    _pages.Remove(oldPage)
                    PanelContent.Controls.Clear()
                    ' Raised after the removal, so handlers see the group without the page.
                    RaiseEvent LastPageRemoved(Me, EventArgs.Empty)
                End If

            Else
                'Not the active page, then just remove
                _pages.Remove(oldPage)
            End If

            If Not suppressRefresh Then PanelTabs.Refresh()
            _suppressFocusChangeRefresh = False
        End If
        Return oldPage
    End Function

    ''' <summary>
    ''' Example: [A, B, C, new tab] gives 3, and a group with only the placeholder gives 0.
    ''' </summary>
    Public ReadOnly Property PageCountMinusNewTab
        Get
            Dim c As Integer = _pages.Count
            For Each p As Page In _pages
                If p.GetType Is GetType(Page_NewTab) Then c -= 1
            Next
            Return c
        End Get
    End Property

    Private _useNewTabButtonLeft As Boolean = True

    Public Property UseNewTabButtonLeft() As Boolean
        Get
            Return _useNewTabButtonLeft
        End Get
        Set(value As Boolean)

            'Remove the new tab button "Page_NewTab"
            Dim newTabPages As New List(Of Page)
            ' Every placeholder is removed first, so toggling the setting never leaves two.
            For Each p As Page In _pages
                If p.GetType Is GetType(Page_NewTab) Then newTabPages.Add(p)
            Next
            For Each newTabPage In newTabPages
                _pages.Remove(newTabPage)
            Next
            newTabPages.Clear()

            ' On the left the button lives in the left toolbox and needs no placeholder page. On
            ' the right it is drawn as a trailing Page_NewTab and the left toolbox width drops to
            ' 0.
            If value = True Then
                _useNewTabButtonLeft = True
                _LeftToolBoxWidthActual = _TD_LeftToolBoxWidth
                _FirstTabXActual = _TD_FirstTabXWithLeftToolbox
            Else
                _useNewTabButtonLeft = False
                _pages.Add(New Page_NewTab)
                _LeftToolBoxWidthActual = 0
                _FirstTabXActual = _TD_FirstTabXWithoutLeftToolbox
            End If
            PanelTabs.Refresh()

        End Set
    End Property


    Private _newPageOnRight As Boolean = True
    Public Property NewPageOnRight() As Boolean
        Get
            Return _newPageOnRight
        End Get
        Set(ByVal value As Boolean)
            _newPageOnRight = value
        End Set
    End Property

    Private _pages As New List(Of Page)
    Public ReadOnly Property Pages() As List(Of Page)
        Get
            Return _pages
        End Get
    End Property

    Private _activePage As Page = Nothing
    Public Property ActivePage() As Page
        Get
            Return _activePage
        End Get
        Set(ByVal value As Page)
            'Any change?
            If value IsNot _activePage Then

                'Disallow trying to set focus on a "new tab" button
                If (value.GetType Is GetType(Page_NewTab)) Then
                    'Find the first page to the left of the new tab
                    'starting from the far right, look backwards for a tab that Is "still Open" (not closing)
                    Dim i As Integer = 1
                    ' The requested page is the "new tab" placeholder, which can never be active.
                    ' The scan starts at i = 1, meaning index Count - 1, and walks left, so index
                    ' 0 is never examined. If no open real page is found, value stays Nothing, and
                    ' the Contains check below then falls back to _pages(0).
                    value = Nothing
                    While i < _pages.Count
                        If Not _pages(_pages.Count - i).isClosing AndAlso _pages(_pages.Count - i).GetType IsNot GetType(Page_NewTab) Then
                            value = _pages(_pages.Count - i)
                            Exit While
                        End If
                        i += 1
                    End While
                End If

                'Choose the page to set
                If _pages.Contains(value) Then
                    ' The old page's terminal is hidden before _activePage is replaced, so only
                    ' one terminal is visible per pane.
                    If _activePage IsNot Nothing Then _activePage.TerminalVisibility = False
                    _activePage = value
                ElseIf _pages.Count > 0 Then
                    If _activePage IsNot Nothing Then _activePage.TerminalVisibility = False
                    _activePage = _pages(0)
                End If

                'set focus to Page 
                If _activePage IsNot Nothing Then
                    ' Only the active page is hosted in PanelContent. Clearing the panel detaches
                    ' the previous page's control without disposing it, and the page stays in
                    ' _pages.
                    PanelContent.Controls.Clear()
                    _activePage.Visible = False 'hide until ready to cascade displaying all the outer control, then the inner RDP terminal control
                    ' Sizing to the panel before Add means the first layout already matches the
                    ' final size, before Dock takes over.
                    _activePage.Width = PanelContent.Width
                    _activePage.Height = PanelContent.Height
                    PanelContent.Controls.Add(_activePage)
                    _activePage.TerminalVisibility = True 'setter that sets visb on the inner terminal
                    _activePage.Dock = DockStyle.Fill
                    If _activePage.RDPRef IsNot Nothing Then _activePage.RDPRef.UpdateToolStripAndMenus(False)

                    '# setting visibility to true here causes the discoloration on the active page load-up, and has all sorts of negative repercussions.
                    _activePage.Visible = True

                    _activePage.Focus()
                End If

                'repaint tabs
                _refocusActiveTabToVisible = True
                If Not _suppressFocusChangeRefresh Then TimerRepaintTabsNextTick.Start()
            End If
        End Set
    End Property


    Private Sub CloseTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseTabToolStripMenuItem.Click
        ActivePage.Close(True, True)
    End Sub

    Private Sub CloseAllOtherTabsExceptThisTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseAllOtherTabsExceptThisTabToolStripMenuItem.Click
        CloseAllOtherTabsExceptActiveTabInThisPane()
    End Sub

    Public Sub CloseAllOtherTabsExceptActiveTabInThisPane()
        'Raise warning/cancel event
        Dim te As New TabCloseDetachEventArgs(Nothing, False)
        ' A handler can set te.Cancel to keep all tabs open.
        RaiseEvent CloseAllTabsExceptActive(Me, te)

        'Close all if not cancelled
        If Not te.Cancel Then
            ' The pages are copied first because closing a page can remove it from _pages through
            ' Page_Closed, which would break a For Each over _pages.
            Dim closeList As New List(Of Page)
            For Each p As Page In _pages
                If p IsNot ActivePage Then closeList.Add(p)
            Next
            For Each p As Page In closeList
                p.Close(False, True)
            Next
            PanelTabs.Refresh()
        End If
    End Sub

    Private Sub CloseAllTabsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseAllTabsInThisPaneToolStripMenuItem.Click, CloseAllTabsToolStripMenuItem.Click
        CloseAllTabsInThisPane(True) 'warning
    End Sub

    Public Sub CloseAllTabsInThisPane(Optional raiseWarningEvent As Boolean = True)

        Dim te As New TabCloseDetachEventArgs(Nothing, False)

        ' Without the warning event there is no chance to cancel.
        If raiseWarningEvent Then
            RaiseEvent CloseAllTabs(Me, te)
        Else
            'No hook for cancelling, just set it to false (don't cancel)
            te.Cancel = False
        End If

        'Close all if not cancelled
        If Not te.Cancel Then
            ' This copy includes any "new tab" placeholder as well as real pages.
            Dim closeList As New List(Of Page)
            For Each p As Page In _pages
                closeList.Add(p)
            Next
            For Each p As Page In closeList
                p.Close(False, True)
            Next
            PanelTabs.Refresh()
        End If

    End Sub

    Private Sub NewTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NewTabToolStripMenuItem.Click, NewTabToolStripMenuItem1.Click
        'When the Add form is shown, new tab always shows focus on the new tab, even if it WAS active at the time of adding
        RaiseEvent AddTabRequested(Me, EventArgs.Empty)
    End Sub

    Private Sub DetachFloatToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DetachFloatToolStripMenuItem.Click
        ' Detaches the active page. Passing Nothing, as below, requests a new detached tab
        ' instead.
        Dim te As New TabCloseDetachEventArgs(ActivePage, True)
        RaiseEvent DetachTabRequested(Me, te)
    End Sub

    Private Sub NewDetachedFloatingTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NewDetachedFloatingTabToolStripMenuItem.Click
        Dim te As New TabCloseDetachEventArgs(Nothing, True)
        RaiseEvent DetachTabRequested(Me, te)
    End Sub

    Private Sub ContextMenuStripIcon_Closed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStripIcon.Closed
        _iconBoxHighlight = False
        PanelTabs.Refresh()
    End Sub

    Private Sub ContextMenuStripAdd_Closed(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles ContextMenuStripAdd.Closed
        _newTabBoxHighlight = False
        PanelTabs.Refresh()
    End Sub

    Private Sub TimerScrollLeft_Tick(sender As System.Object, e As System.EventArgs) Handles TimerScrollLeft.Tick
        'Check if the state is "done"
        TimerScrollLeft.Interval = _TD_ScrollRepeatInterval
        ' The interval was just switched from the start to the repeat value. Holding the left
        ' arrow for one second gives one step on press, a tick at 350 ms, then one nominally every
        ' 20 ms: about 34 steps of 10 px. Leaving the rectangle pauses scrolling without stopping
        ' the timer.
        If _okayToScrollLeft AndAlso _ableToScrollLeft AndAlso _scrollLeftHitRectangle.Contains(PanelTabs.PointToClient(Control.MousePosition)) Then
            _tabScrollOffset += _TD_ScrollPixelAmount
            If _tabScrollOffset > 0 Then _tabScrollOffset = 0
            PanelTabs.Refresh()
        End If
    End Sub

    Private Sub TimerScrollRight_Tick(sender As System.Object, e As System.EventArgs) Handles TimerScrollRight.Tick
        'Check if the state is "done"
        TimerScrollRight.Interval = _TD_ScrollRepeatInterval
        ' As on the left, but with no clamp; _ableToScrollRight ends it.
        If _okayToScrollRight AndAlso _ableToScrollRight AndAlso _scrollRightHitRectangle.Contains(PanelTabs.PointToClient(Control.MousePosition)) Then
            _tabScrollOffset -= _TD_ScrollPixelAmount
            PanelTabs.Refresh()
        End If
    End Sub

    Private Sub Page_FocusToThisPage(sender As Object, e As System.EventArgs)
        RaiseEvent SetFocusToThisPage(sender, e)
    End Sub

    Private Sub Page_SetThisPageAsActive(sender As Object, e As System.EventArgs)
        ' An exact type test: pages of a derived type, such as Page_NewTab, are ignored here.
        If sender.GetType() Is GetType(Page) Then
            'set to active
            If _pages.Contains(DirectCast(sender, Page)) AndAlso Not ActivePage Is DirectCast(sender, Page) Then
                ActivePage = DirectCast(sender, Page)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Two events go out: one to report the focused page, one so the form also focuses this group.
    ''' </summary>
    Private Sub Page_PageReceivedFocus(sender As Object, e As System.EventArgs)

        'Raise an event only when we know that the keyboard focus Is 100% on an inner control.  The interesting thing is that the code fires this 20 times when this event calsl the other form events.
        RaiseEvent PageReceivedFocus(sender, e)

        'And also make sure that the Pagegroup that contains the sender Page is also focused
        RaiseEvent SetPageGroupFocus(Me, e)
    End Sub

    Private Sub Page_RedrawTabPanel(sender As Object, e As System.EventArgs)
        PanelTabsRefresh()
    End Sub

    Private Sub Page_RequestMoveToNextPage(sender As Object, e As System.EventArgs)
        'the hide makes no sense if we somehow have BOTH the context menu clicked on and the mouse wheel on the panel
        ContextMenuStripIcon.Hide()
        ContextMenuStripAdd.Hide()
        MoveToNextTab()
    End Sub

    Private Sub Page_RequestMoveToPreviousPage(sender As Object, e As System.EventArgs)
        'the hide makes no sense if we somehow have BOTH the context menu clicked on and the mouse wheel on the panel
        ContextMenuStripIcon.Hide()
        ContextMenuStripAdd.Hide()
        MoveToPreviousTab()
    End Sub

    Private Sub Page_RequestMoveToNextPageGroup(sender As Object, e As System.EventArgs)
        'the hide makes no sense if we somehow have BOTH the context menu clicked on and the mouse wheel on the panel
        ContextMenuStripIcon.Hide()
        ContextMenuStripAdd.Hide()
        RaiseEvent RequestMoveToNextPageGroup(sender, e)
    End Sub

    Private Sub Page_RequestMoveToPreviousPageGroup(sender As Object, e As System.EventArgs)
        'the hide makes no sense if we somehow have BOTH the context menu clicked on and the mouse wheel on the panel
        ContextMenuStripIcon.Hide()
        ContextMenuStripAdd.Hide()
        RaiseEvent RequestMoveToPreviousPageGroup(sender, e)
    End Sub

    Private Sub Page_RequestOpenActiveTabContextMenu(sender As Object, e As System.EventArgs)
        ContextMenuStripIcon.Hide()
        ContextMenuStripAdd.Hide()
        ContextMenuStripIcon.Show(PanelTabs, New Point(_iconHitRectangle.X, _iconHitRectangle.Y + _iconHitRectangle.Height))
        _iconBoxHighlight = True 'sets graphics so the icon looks depressed
        PanelTabs.Refresh()
        'Focus to the contextmenu so that leftarrow and rightarrow key open and close menus
        ContextMenuStripIcon.Focus()
    End Sub

    Private Sub Page_RequestOpenActiveTabPaneContextMenu(sender As Object, e As EventArgs)

        'set to show anyway
        Dim screenAtLeft As Screen
        Dim screenAtRight As Screen
        Dim screenAtShowX As Screen
        Dim showX As Integer = 0
        Dim showY As Integer = 0
        ' Screen coordinates throughout: the strip and the new-tab button as they sit on screen.
        Dim strip As Rectangle = PanelTabs.RectangleToScreen(PanelTabs.ClientRectangle)
        Dim hit As Rectangle = PanelTabs.RectangleToScreen(_newTabHitRectangle)

        ' The two screens under the strip's top-left and top-right corners are found, so the menu
        ' can be kept on screen when the strip spans monitors.
        screenAtLeft = Screen.FromPoint(New Point(strip.Left, strip.Top))
        screenAtRight = Screen.FromPoint(New Point(strip.Right, strip.Top))

        ContextMenuStripIcon.Hide()
        ContextMenuStripAdd.Hide()

        ' The left edge of the menu is moved so the menu fits within the right edge of
        ' screenAtRight, or pulled to the left edge of screenAtLeft.
        If hit.Left + ContextMenuStripAdd.Width > screenAtRight.Bounds.Right Then
            'if cursor is to close to the right, shift left
            showX = screenAtRight.Bounds.Right - ContextMenuStripAdd.Width
        ElseIf hit.Left < screenAtLeft.Bounds.Left Then
            'if cursor is to close to the left, shift right
            showX = screenAtLeft.Bounds.Left
        Else
            'if cursor is as close to the left as is decent...
            showX = hit.Left
        End If

        ' The vertical check uses the screen under the chosen X. When the menu would run off the
        ' bottom, it is placed so its bottom lines up with the strip's bottom.
        screenAtShowX = Screen.FromPoint(New Point(showX, strip.Top))
        If hit.Top + hit.Height + ContextMenuStripAdd.Height > screenAtShowX.Bounds.Bottom Then
            'if shifting down puts me over the edge, just move it up 
            showY = strip.Bottom - ContextMenuStripAdd.Height
        ElseIf hit.Top + hit.Height < screenAtShowX.Bounds.Top Then
            'this is an edge case. even with a resizablr window and moving tabs there is a very limited set of possible screen rct overalps that can screw up showing the context menu when the tab is too close to the bottom of the screen.
            showY = screenAtRight.Bounds.Top
        Else
            'screen is not near overlap issues. show it like this.
            showY = hit.Top + hit.Height
        End If

        ContextMenuStripAdd.Show(New Point(showX, showY))
        _newTabBoxHighlight = True 'sets graphics so the icon looks depressed
        PanelTabs.Refresh()
        'Focus to the contextmenu so that leftarrow and rightarrow key open and close menus
        ContextMenuStripAdd.Focus()
    End Sub

    Private Sub Page_RequestAppWindowSize(sender As Object, e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)
        RaiseEvent RequestAppWindowSize(sender, e)
    End Sub

    Public Sub ContextMenuStripAdd_VisibleChanged(sender As Object, e As EventArgs) Handles ContextMenuStripAdd.VisibleChanged
        ' When either menu closes, keyboard focus goes back to the active page's terminal or its
        ' connection properties.
        If Not ContextMenuStripAdd.Visible AndAlso ActivePage IsNot Nothing AndAlso ActivePage.RDPRef IsNot Nothing Then
            ActivePage.RDPRef.FocusToTerminalOrConnectionProperties()
        End If
    End Sub

    Public Sub ContextMenuStripIcon_VisibleChanged(sender As Object, e As EventArgs) Handles ContextMenuStripIcon.VisibleChanged
        If Not ContextMenuStripIcon.Visible AndAlso ActivePage IsNot Nothing AndAlso ActivePage.RDPRef IsNot Nothing Then
            ActivePage.RDPRef.FocusToTerminalOrConnectionProperties()
        End If
    End Sub

    Public Sub PanelTabsRefresh()
        PanelTabs.Refresh()
    End Sub

    Public Sub MoveToNextTab()
        Try
            ' Wraps around; a trailing placeholder is skipped, so the last real page wraps to the
            ' first.
            If PageCountMinusNewTab > 1 Then
                If _pages.IndexOf(ActivePage) >= (PageCountMinusNewTab - 1) Then
                    'if we are currently selecting the last page, select the first
                    ActivePage = _pages(0)

                Else
                    'if we are currently selecting somewhere less than any other, just move to next
                    ActivePage = _pages(_pages.IndexOf(ActivePage) + 1)
                End If
            End If
        Catch ex As Exception
            ' Exceptions are only written to standard error and never rethrown, so the active page
            ' stays unchanged.
            Console.Error.WriteLine("Error moving to next page:" + vbCrLf + vbCrLf + ex.ToString())
        End Try
    End Sub

    Public Sub MoveToPreviousTab()
        Try
            If PageCountMinusNewTab > 1 Then
                ' From the first page this wraps to the last entry. If that is the placeholder,
                ' the setter again redirects to the rightmost open real page.
                If _pages.IndexOf(ActivePage) <= 0 Then
                    'if we are currently selecting the first page, select the last
                    ActivePage = _pages(_pages.Count - 1)
                Else
                    'if we are currently selecting somewhere more than any other, just move to previous
                    ActivePage = _pages(_pages.IndexOf(ActivePage) - 1)
                End If
            End If
        Catch ex As Exception
            Console.Error.WriteLine("Error moving to previous page:" + vbCrLf + vbCrLf + ex.ToString())
        End Try

    End Sub

    '_TD_ - general theme "Tab Design" config options.
    '       Sorry for all the public CRAP everywhere.  Shame, shame.
    '       Also ugly stuff to be fixed later: all the private variables are capitalized at first letter like the public variables
    '       that are automatically created when intelli-sense encounters a public property.

    Private _TD_MinimumDisplayWidth As Integer = 64

    '_TD_ - padding
    Public Property TD_TabPaddingLeft() As Integer = 2
    Public Property TD_TabPaddingRight() As Integer = 2
    Public Property TD_IconPaddingLeft() As Integer = 1
    Public Property TD_IconPaddingRight() As Integer = 1
    Public Property TD_TextPaddingLeft() As Integer = 1
    Public Property TD_TextPaddingRight() As Integer = 1
    Public Property TD_ClosePaddingLeft() As Integer = 1
    Public Property TD_ClosePaddingRight() As Integer = 1
    Private _TD_NewTabTabMiddlePadding As Integer = 5
    Public Property TD_InactiveTabPaddingTop() As Integer = 2
    Public Property TD_ActiveTabPaddingTop() As Integer = 0
    Private _TD_ActiveTabContentExtraPaddingTop As Integer = 1
    Public Property TD_TabPaneHeightBottom() As Integer = 3
    Public Property TD_IconPaddingTop() As Integer = 2
    Public Property TD_ClosePaddingTop() As Integer = 3
    Public Property TD_TextPaddingTop() As Integer = 3

    '_TD_ - spacing constants
    Public Property TD_FirstTabXWithLeftToolbox() As Integer = 3
    Public Property TD_FirstTabXWithoutLeftToolbox() As Integer = 2
    Public Property TD_RoundedHeight() As Integer = 3 'should be a relatively even number
    Public Property TD_TabSpacing() As Integer = 2
    Public Property TD_DragArrowWidth() As Integer = 8
    Public Property TD_DragArrowHeight() As Integer = 7
    Public Property TD_RightToolBoxWidth() As Integer = 32
    ''' <summary>
    ''' VB backs each auto-implemented property with a private field named with a leading
    ''' underscore. The code above reads values such as _TD_LeftToolBoxWidth and
    ''' _TD_ScrollStartInterval through those fields.
    ''' </summary>
    Public Property TD_LeftToolBoxWidth() As Integer = 20

    Public Property TD_ActiveTabHogPixelsLeft() As Integer = 2
    Public Property TD_ActiveTabHogPixelsRight() As Integer = 2

    '_TD_ - fontfaces
    Public Property TD_TabTextFontFamily() As FontFamily
    Public Property TD_TabTextFontSize() As Single = Single.Parse(8.25)
    Public Property TD_CloseIcon() As Icon = My.Resources.close
    ''' <summary>
    ''' Windows Forms Timer intervals are in milliseconds. The designer's 250 ms is replaced by
    ''' these values before the scroll timers start.
    ''' </summary>
    Public Property TD_ScrollStartInterval() As Integer = 350
    Public Property TD_ScrollRepeatInterval() As Integer = 20
    Public Property TD_ScrollPixelAmount() As Integer = 10
    Private _TD_ScrollPixelAmountWheel As Integer = 20
    Private _TD_ScrollPushOverIfNotBookend As Integer = 20

    'Hidden actual-controlling-width values, unseen to the developer
    Private _LeftToolBoxWidthActual As Integer = 0
    Private _FirstTabXActual As Integer = 0


    'this stores the scroll left / right rectngle graphics type as the mouse is hovering over the left or right side
    Private _iconHitRectangle As Rectangle
    Private _closeHitRectangle As Rectangle
    Private _newTabHitRectangle As Rectangle
    Private _newTabDrawRectangle As Rectangle
    Private _scrollLeftHitRectangle As Rectangle
    Private _scrollRightHitRectangle As Rectangle

    'temporary status holds
    Private _okayToIcon As Boolean = False 'has a Icon button been correctly clicked (useful when we don't want Up and Down to be on two different tabs)
    Private _okayToClose As Boolean = False
    Private _okayToAdd As Boolean = False
    Private _okayToScrollLeft As Boolean = False
    Private _okayToScrollRight As Boolean = False
    '_ableToScrollLeft is constantly being calculated.  If there are enough tabs to scroll, it becomes true.
    Private _ableToScrollLeft As Boolean = False
    Private _ableToScrollRight As Boolean = False


    Private _iconBoxHighlight As Boolean = False
    Private _newTabBoxHighlight As Boolean = False
    ''' <summary>
    ''' 0 shows the strip from its start; scrolling right makes the value negative, and left
    ''' scrolling clamps back at 0.
    ''' </summary>
    Private _tabScrollOffset As Integer = 0

    Private _currentMouseDragState As MouseDragState = MouseDragState.DoNotMove
    Private _insertDragDropLast As Boolean = False

    'this is no longer user-defined
    Private _refocusActiveTabToVisible As Boolean = False
    ''' <summary>
    ''' Held True while the page list and active page are changing in AddPage, InsertPage,
    ''' RemovePage and a drop.
    ''' </summary>
    Private _suppressFocusChangeRefresh As Boolean = False

    'this is part of the Draw process for the active tab
    Private _activeTabColorBlend As New System.Drawing.Drawing2D.ColorBlend

    'Loading animation
    Private _curLoadAngleStart = 0
    Private _curLoadAngleStart2 = 180

    Private _crossoutBrush As New System.Drawing.TextureBrush(My.Resources.Crossout, System.Drawing.Drawing2D.WrapMode.Tile)

    'shortcut keys
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        'handle ctrl+F4 globally because TAB panel cannot be focused during normal use
        If keyData = Keys.Control + Keys.F4 AndAlso Me.ContextMenuStripIcon.Visible = False Then
            ' Returning True marks Ctrl+F4 as handled here, even when there is no active page.
            ' While the icon menu is visible the key is left to that menu.
            If ActivePage IsNot Nothing Then ActivePage.Close(True, True)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Public ReadOnly Property PanelTabsSize As Size
        Get
            Return PanelTabs.Size
        End Get
    End Property

    Private Sub TimerResetScrollOffset_Tick(sender As System.Object, e As System.EventArgs) Handles TimerResetScrollOffset.Tick
        ' One-shot: stopping first means the offset is reset only once.
        TimerResetScrollOffset.Stop()
        _tabScrollOffset = 0
        PanelTabsRefresh()
    End Sub

    Public Function InformMouseWheel(delta As Integer, p As Point) As Boolean
        ' Returns True whenever the point is over the strip, even when no scrolling was possible,
        ' so the caller treats the wheel event as used here.
        If PanelTabs.RectangleToScreen(New Rectangle(PanelTabs.Location, PanelTabs.Size)).Contains(p) Then
            ' Wheel down (negative delta) scrolls toward the first tab with the same clamp at 0 as
            ' the left button. Invalidate defers the repaint, unlike Refresh.
            If delta < 0 AndAlso _ableToScrollLeft Then
                _tabScrollOffset += _TD_ScrollPixelAmountWheel
                If _tabScrollOffset > 0 Then _tabScrollOffset = 0
                PanelTabs.Invalidate()
            ElseIf delta > 0 AndAlso _ableToScrollRight Then
                _tabScrollOffset -= _TD_ScrollPixelAmountWheel
                PanelTabs.Invalidate()
            End If
            Return True
        End If
        Return False
    End Function

    Private Sub PanelTabs_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelTabs.MouseWheel
        InformMouseWheel(e.Delta, PanelTabs.PointToScreen(e.Location))
    End Sub

    Private Sub ToTheRightToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToTherightToolStripMenuItem.Click
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.ToTheRight, ActivePage))
    End Sub

    Private Sub ToTheLeftToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToTheleftToolStripMenuItem.Click
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.ToTheLeft, ActivePage))
    End Sub

    Private Sub AboveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboveToolStripMenuItem.Click
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.Above, ActivePage))
    End Sub

    Private Sub BelowToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BelowToolStripMenuItem.Click
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.Below, ActivePage))
    End Sub

    Private Sub ToTherightToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToTherightToolStripMenuItem1.Click
        NewTabAndPaneToTheRight()
    End Sub

    Private Sub ToTheleftToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToTheleftToolStripMenuItem1.Click
        NewTabAndPaneToTheLeft()
    End Sub

    Private Sub AboveToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles AboveToolStripMenuItem1.Click
        NewTabAndPaneAbove()
    End Sub

    Private Sub BelowToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles BelowToolStripMenuItem1.Click
        NewTabAndPaneBelow()
    End Sub

    Public Sub NewTabAndPaneToTheRight(Optional ByRef p As Page = Nothing)
        ' A Nothing page means the new pane gets a new tab; the "Send Tab" items pass the active
        ' page instead.
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.ToTheRight, p))
    End Sub

    Public Sub NewTabAndPaneToTheLeft(Optional ByRef p As Page = Nothing)
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.ToTheLeft, p))
    End Sub

    Public Sub NewTabAndPaneAbove(Optional ByRef p As Page = Nothing)
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.Above, p))
    End Sub

    Public Sub NewTabAndPaneBelow(Optional ByRef p As Page = Nothing)
        RaiseEvent SplitPageGroupRequested(Me, New SplitPageGroupEventArgs(SplitPageGroupEventArgs.Direction.Below, p))
    End Sub

    Private Sub TimerRepaintTabsNextTick_Tick(sender As System.Object, e As System.EventArgs) Handles TimerRepaintTabsNextTick.Tick
        ' Stopped before the repaint, so each Start gives exactly one repaint.
        TimerRepaintTabsNextTick.Stop()
        PanelTabs.Refresh()
    End Sub
    Private Sub TimerRepaintTabsAfterDelay_Tick(sender As System.Object, e As System.EventArgs) Handles TimerRepaintTabsAfterDelay.Tick
        TimerRepaintTabsAfterDelay.Stop()
        PanelTabs.Refresh()
    End Sub

    'Loading animation tick
    Private Sub TimerLoadingAnimation_Tick(sender As System.Object, e As System.EventArgs) Handles TimerLoadingAnimation.Tick
        ' The first arc turns 15 degrees per tick and wraps after 359 to 0; the second turns back
        ' 5 degrees and wraps below 0 to 355. At the 20 ms interval that is one turn every 24
        ' ticks (480 ms) and every 72 ticks (1.44 s).
        _curLoadAngleStart += 15
        _curLoadAngleStart2 -= 5
        If _curLoadAngleStart > 359 Then _curLoadAngleStart = 0
        If _curLoadAngleStart2 < 0 Then _curLoadAngleStart2 = 355
        PanelTabs.Refresh()
    End Sub

#Region "Paint the tab strip"
    Private Shared _addIcon As Icon = My.Resources.Add
    Private Shared _scrollIcons As Icon() = {My.Resources.ScrollLeft, My.Resources.ScrollLeft_Open, My.Resources.ScrollRight, My.Resources.ScrollRight_Open}

    ''' <summary>
    ''' Fills the whole strip, lays out every tab from the scroll offset and draws it, and sets the
    ''' hit, drag and scroll rectangles and flags that the mouse and drag-and-drop code read.
    ''' Every tab keeps room for the close icon, so selecting a tab never moves the others.
    ''' </summary>
    Private Sub PanelTabs_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelTabs.Paint
        Dim g As Graphics = e.Graphics
        'the theme widths as the host has them now; the mouse code reads these too
        _LeftToolBoxWidthActual = If(_useNewTabButtonLeft, _TD_LeftToolBoxWidth, 0)
        _FirstTabXActual = If(_useNewTabButtonLeft, _TD_FirstTabXWithLeftToolbox, _TD_FirstTabXWithoutLeftToolbox)
        Dim h As Integer = PanelTabs.Height, tabBottom As Integer = h - _TD_TabPaneHeightBottom
        Dim areaLeft As Integer = _LeftToolBoxWidthActual, areaRight As Integer = PanelTabs.Width - _TD_RightToolBoxWidth
        Dim firstX As Integer = areaLeft + _FirstTabXActual
        Dim mouse As Point = PanelTabs.PointToClient(Control.MousePosition)
        Dim visible As New Rectangle(areaLeft, 0, Math.Max(0, areaRight - areaLeft), h)
        g.Clear(SystemColors.Control)
        g.FillRectangle(SystemBrushes.ControlLightLight, 0, tabBottom, PanelTabs.Width, h - tabBottom)
        g.DrawLine(SystemPens.ControlDark, 0, tabBottom, PanelTabs.Width, tabBottom)

        Using tabFont As New Font(_TD_TabTextFontFamily, _TD_TabTextFontSize), fmt As New StringFormat(StringFormatFlags.NoWrap)
            fmt.Trimming = StringTrimming.EllipsisCharacter
            'widths, then the offset that keeps the active tab in view and leaves no gap on the right
            Dim widths As New List(Of Integer), starts As New List(Of Integer), total As Integer = 0
            For Each p As Page In _pages
                Dim tw As Integer = _TD_NewTabTabMiddlePadding * 2 + _addIcon.Width
                If p.GetType IsNot GetType(Page_NewTab) Then
                    tw = Math.Max(_TD_MinimumDisplayWidth, _TD_TabPaddingLeft + _TD_IconPaddingLeft + p.PageIcon.Width + _TD_IconPaddingRight + _TD_TextPaddingLeft + CInt(Math.Ceiling(g.MeasureString(p.Name, tabFont).Width)) + _TD_TextPaddingRight + _TD_ClosePaddingLeft + _TD_CloseIcon.Width + _TD_ClosePaddingRight + _TD_TabPaddingRight)
                End If
                starts.Add(total)
                widths.Add(tw)
                total += tw + _TD_TabSpacing
            Next
            Dim ai As Integer = _pages.IndexOf(_activePage)
            If _refocusActiveTabToVisible AndAlso ai >= 0 AndAlso areaRight > firstX Then
                Dim l As Integer = firstX + _tabScrollOffset + starts(ai)
                If l < firstX Then
                    _tabScrollOffset += firstX - l + If(ai > 0, _TD_ScrollPushOverIfNotBookend, 0)
                ElseIf l + widths(ai) > areaRight Then
                    _tabScrollOffset -= l + widths(ai) - areaRight + If(ai < _pages.Count - 1, _TD_ScrollPushOverIfNotBookend, 0)
                End If
                _refocusActiveTabToVisible = False
            End If
            If _tabScrollOffset < 0 Then _tabScrollOffset = Math.Min(0, Math.Max(_tabScrollOffset, areaRight - firstX - total))
            Dim endX As Integer = firstX + _tabScrollOffset + total
            _ableToScrollLeft = _tabScrollOffset < 0
            _ableToScrollRight = endX - _TD_TabSpacing > areaRight
            _insertDragDropLast = _currentMouseDragState = MouseDragState.Dragging AndAlso mouse.X >= endX AndAlso mouse.X < areaRight AndAlso mouse.Y >= 0 AndAlso mouse.Y < h

            'tabs: the inactive ones first, the active one last over its neighbours
            _iconHitRectangle = Rectangle.Empty
            _closeHitRectangle = Rectangle.Empty
            If Not _useNewTabButtonLeft Then _newTabHitRectangle = Rectangle.Empty
            Dim anyConnecting As Boolean = False
            g.SetClip(visible)
            For pass As Integer = 0 To 1
                For i As Integer = 0 To _pages.Count - 1
                    Dim p As Page = _pages(i)
                    If (i = ai) <> (pass = 1) Then Continue For
                    Dim x As Integer = firstX + _tabScrollOffset + starts(i), tw As Integer = widths(i)
                    p.TabHitRectangle = New Rectangle(x, 0, tw, tabBottom)
                    p.TabDragRectangle = New Rectangle(x, 0, tw + _TD_TabSpacing, h)
                    Dim top As Integer = _TD_InactiveTabPaddingTop
                    Dim r As New Rectangle(x, top, tw, tabBottom - top)
                    If i = ai Then
                        top = _TD_ActiveTabPaddingTop + _TD_ActiveTabContentExtraPaddingTop
                        r = New Rectangle(x - _TD_ActiveTabHogPixelsLeft, _TD_ActiveTabPaddingTop, tw + _TD_ActiveTabHogPixelsLeft + _TD_ActiveTabHogPixelsRight, h - _TD_ActiveTabPaddingTop)
                    End If
                    Dim rh As Integer = _TD_RoundedHeight
                    Dim outline As Point() = {New Point(r.Left, r.Bottom), New Point(r.Left, r.Top + rh), New Point(r.Left + rh, r.Top), New Point(r.Right - rh, r.Top), New Point(r.Right, r.Top + rh), New Point(r.Right, r.Bottom)}
                    If i = ai Then
                        Using b As New Drawing2D.LinearGradientBrush(New Rectangle(r.X, r.Y - 1, r.Width, r.Height + 2), Color.Goldenrod, SystemColors.ControlLightLight, Drawing2D.LinearGradientMode.Vertical)
                            b.InterpolationColors = _activeTabColorBlend
                            g.FillPolygon(b, outline)
                        End Using
                    Else
                        g.FillPolygon(SystemBrushes.ControlLight, outline)
                    End If
                    If p.isClosing Then g.FillPolygon(_crossoutBrush, outline)
                    g.DrawLines(SystemPens.ControlDark, outline)

                    If p.GetType Is GetType(Page_NewTab) Then
                        _newTabHitRectangle = p.TabHitRectangle
                        _newTabDrawRectangle = New Rectangle(x + _TD_NewTabTabMiddlePadding, top + _TD_IconPaddingTop, _addIcon.Width, _addIcon.Height)
                        g.DrawIcon(_addIcon, _newTabDrawRectangle)
                        If _newTabBoxHighlight Then ControlPaint.DrawBorder3D(g, Rectangle.Inflate(_newTabDrawRectangle, 1, 1), Border3DStyle.SunkenOuter)
                        Continue For
                    End If
                    Dim icon As Icon = p.PageIcon
                    Dim iconRect As New Rectangle(x + _TD_TabPaddingLeft + _TD_IconPaddingLeft, top + _TD_IconPaddingTop, icon.Width, icon.Height)
                    Dim closeRect As New Rectangle(x + tw - _TD_TabPaddingRight - _TD_ClosePaddingRight - _TD_CloseIcon.Width, top + _TD_ClosePaddingTop, _TD_CloseIcon.Width, _TD_CloseIcon.Height)
                    Dim textX As Integer = iconRect.Right + _TD_IconPaddingRight + _TD_TextPaddingLeft
                    g.DrawIcon(icon, iconRect)
                    If p.RDPRef IsNot Nothing AndAlso p.RDPRef.CurrentConnectionState = RDPProp.Enums.RDPConnectionState.Connecting Then
                        'loading animation: two arcs turning over the icon
                        anyConnecting = True
                        Using pen As New Pen(Color.Goldenrod, 2)
                            g.DrawArc(pen, Rectangle.Inflate(iconRect, -1, -1), CSng(_curLoadAngleStart), 90)
                            g.DrawArc(SystemPens.ControlDarkDark, Rectangle.Inflate(iconRect, -4, -4), CSng(_curLoadAngleStart2), 90)
                        End Using
                    End If
                    g.DrawString(p.Name, tabFont, SystemBrushes.ControlText, New RectangleF(textX, top + _TD_TextPaddingTop, Math.Max(0, closeRect.Left - _TD_ClosePaddingLeft - _TD_TextPaddingRight - textX), tabBottom - top - _TD_TextPaddingTop), fmt)
                    If i = ai Then
                        g.DrawIcon(_TD_CloseIcon, closeRect)
                        _iconHitRectangle = Rectangle.Intersect(iconRect, visible)
                        _closeHitRectangle = Rectangle.Intersect(closeRect, visible)
                        If _iconBoxHighlight Then ControlPaint.DrawBorder3D(g, Rectangle.Inflate(iconRect, 1, 1), Border3DStyle.SunkenOuter)
                    End If
                Next
            Next
            If anyConnecting Then
                TimerLoadingAnimation.Start()
            Else
                TimerLoadingAnimation.Stop()
            End If

            'drag arrow over the place where a dragged tab would go
            If _currentMouseDragState = MouseDragState.Dragging Then
                Dim ax As Integer = -1
                If _insertDragDropLast Then ax = endX - _TD_TabSpacing
                For Each p As Page In _pages
                    If ax < 0 AndAlso p.TabDragRectangle.Contains(mouse) Then ax = p.TabDragRectangle.Left
                Next
                If ax >= 0 Then g.FillPolygon(SystemBrushes.ControlText, {New Point(ax - _TD_DragArrowWidth \ 2, 0), New Point(ax + _TD_DragArrowWidth \ 2, 0), New Point(ax, _TD_DragArrowHeight)})
            End If
        End Using
        g.ResetClip()

        'left toolbox: the new-tab button
        If _useNewTabButtonLeft Then
            g.FillRectangle(SystemBrushes.Control, 0, 0, areaLeft, tabBottom)
            _newTabHitRectangle = New Rectangle(0, 0, areaLeft, tabBottom)
            _newTabDrawRectangle = New Rectangle((areaLeft - _addIcon.Width) \ 2, (tabBottom - _addIcon.Height) \ 2, _addIcon.Width, _addIcon.Height)
            g.DrawIcon(_addIcon, _newTabDrawRectangle)
            ControlPaint.DrawBorder3D(g, Rectangle.Inflate(_newTabDrawRectangle, 1, 1), If(_newTabBoxHighlight, Border3DStyle.SunkenOuter, Border3DStyle.RaisedInner))
        End If

        'right toolbox: the scroll arrows, raised while they can scroll, sunken while held
        g.FillRectangle(SystemBrushes.Control, areaRight, 0, _TD_RightToolBoxWidth, tabBottom)
        _scrollLeftHitRectangle = New Rectangle(areaRight, 0, _TD_RightToolBoxWidth \ 2, tabBottom)
        _scrollRightHitRectangle = New Rectangle(_scrollLeftHitRectangle.Right, 0, _TD_RightToolBoxWidth - _scrollLeftHitRectangle.Width, tabBottom)
        For Each s As Tuple(Of Rectangle, Boolean, Boolean, Integer) In {Tuple.Create(_scrollLeftHitRectangle, _ableToScrollLeft, _okayToScrollLeft, 0), Tuple.Create(_scrollRightHitRectangle, _ableToScrollRight, _okayToScrollRight, 2)}
            Dim icon As Icon = _scrollIcons(s.Item4 + If(s.Item2, 1, 0))
            Dim ir As New Rectangle(s.Item1.X + (s.Item1.Width - icon.Width) \ 2, (tabBottom - icon.Height) \ 2, icon.Width, icon.Height)
            g.DrawIcon(icon, ir)
            If s.Item2 Then ControlPaint.DrawBorder3D(g, Rectangle.Inflate(ir, 1, 1), If(s.Item3, Border3DStyle.SunkenOuter, Border3DStyle.RaisedInner))
        Next
    End Sub
#End Region

End Class
