' Hosts one RDP control as a page inside a tabbed panel and turns that control's events and this
' control's window and key messages into page-level events for the owner to handle: focus,
' activation, redraw, close and navigation. The RDPRef setter moves the handlers from the old
' control to the new one, so only the current control drives the page. The _isClosing and
' _isClosed flags are set by Close and checked before focus and activation events are raised.
' Pages sort by name and then by creation time. Page_NewTab is a page without an RDP control whose
' Close does nothing.
Imports System
Imports System.ComponentModel

Public Class Page
    Inherits System.Windows.Forms.UserControl
    Implements IComparable(Of Page)

    Private _tabHitRectangle As Rectangle
    Private _tabDragRectangle As Rectangle
    ''' <summary>
    ''' PageIcon chooses one of these three icons from the current connection state.
    ''' </summary>
    Private _connectedIcon As Icon = My.Resources.icon
    Private _connectingIcon As Icon = My.Resources.icon_LightBW
    Private _disconnectedIcon As Icon = My.Resources.icon_BW
    Private _rdpRef As RDPControl.RDPControl = Nothing

#Region "Page Creation Timestamp (For Sorter)"
    ''' <summary>
    ''' Set once when the instance is created and used by CompareTo to order pages that share a
    ''' name, so the earlier-created page sorts first.
    ''' </summary>
    Private _creationStamp As DateTime = Date.Now

    Public ReadOnly Property CreationTimeStamp() As DateTime
        Get
            Return _creationStamp
        End Get
    End Property
#End Region

#Region "Create with Page Name or Empty"
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    Public Sub New(ByVal newName As String)
        ' Chaining to New() makes sure InitializeComponent runs before the name is assigned.
        Me.New()
        Me.Name = newName
    End Sub
#End Region

#Region "Close (Terminate) Page - External / Event Raiser"
    Public ReadOnly Property isClosing() As Boolean
        Get
            Return _isClosing
        End Get
    End Property


    ''' <summary>
    ''' Set at the start of Close and checked by WndProc so a closing page does not claim focus.
    ''' </summary>
    Private _isClosing As Boolean = False
    ''' <summary>
    ''' Set only when Close releases the RDP control, so a close that keeps the control can be
    ''' repeated later, while a release blocks every later Close until UnClosePage.
    ''' </summary>
    Private _isClosed As Boolean = False

    Public Overridable Sub Close(Optional ByVal raiseClosingEvent As Boolean = True, _
                       Optional ByVal enqueueRDPControl As Boolean = True)

        ' We do not Raise any events when the page is already closed.
        If _isClosed Then
            Exit Sub
        End If

        _isClosing = True
        If enqueueRDPControl Then
            _isClosed = True
        End If

        ' The second argument is the negation of enqueueRDPControl, so Close(True, False) passes
        ' True.
        Dim e As New TabCloseDetachEventArgs(Me, Not enqueueRDPControl)
        If raiseClosingEvent Then  ' Value shall we raise the Close event
            RaiseEvent Closing(Me, e) ' Raise Close Event
        End If

        ' A Closing handler that cancels puts both flags back, so the page behaves as open and can
        ' be closed again.
        If Not e.Cancel Then ' So when you set cancel to true, nothing will happens, unless u want him to snap to you again. (It will go in a Closing - Closed loop !)
            If enqueueRDPControl AndAlso _rdpRef IsNot Nothing Then
                ' The control is disconnected before Closed is raised, so Closed handlers see a
                ' session that is already disconnected.
                RDPRef.SuspendTimersAndRDPAndDisconnect() ' **** Disconnect all deactivated systems ****
            End If


            RaiseEvent Closed(Me, e) ' Raise Closed Event

            If enqueueRDPControl Then
                ' Assigning through the property rather than the field also removes the five event
                ' handlers.
                RDPRef = Nothing
            End If
        Else
            _isClosed = False
            _isClosing = False
        End If
    End Sub

    ''' <summary>
    ''' Clears both flags without raising events, which lets a released page raise focus and
    ''' activation events again and be closed again.
    ''' </summary>
    Public Sub UnClosePage()
        Me._isClosed = False
        Me._isClosing = False
    End Sub
#End Region

#Region "Connection to RDP"
    Public Event Closing(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event Closed(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event FocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SetThisPageAsActive(ByVal sender As Object, ByVal e As EventArgs)
    Public Event PageReceivedFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RedrawTabPanel(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestMoveToNextPage(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestMoveToPreviousPage(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestMoveToNextPageGroup(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestMoveToPreviousPageGroup(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestOpenActiveTabContextMenu(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestOpenActiveTabPaneContextMenu(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)

    ''' <summary>
    ''' The setter always unhooks the previous control before hooking the new one, so each control's
    ''' events reach this page at most once, and assigning Nothing only unhooks.
    ''' </summary>
    Public Property RDPRef() As RDPControl.RDPControl
        Get
            Return _rdpRef
        End Get
        Set(ByVal value As RDPControl.RDPControl)
            If (_rdpRef IsNot Nothing) Then
                RemoveHandler _rdpRef.CloseTabClicked, AddressOf RDP_CloseTabClicked
                RemoveHandler _rdpRef.SetFocusToMeNow, AddressOf RDP_SetFocusToMeNow
                RemoveHandler _rdpRef.ConnectionStateChanged, AddressOf RDP_ConnectionStateChanged
                RemoveHandler _rdpRef.TitleBarChanged, AddressOf RDP_TitleBarChanged
                RemoveHandler _rdpRef.RequestAppWindowSize, AddressOf RDP_RequestAppWindowSize
            End If
            _rdpRef = value

            If _rdpRef IsNot Nothing Then
                AddHandler _rdpRef.CloseTabClicked, AddressOf RDP_CloseTabClicked
                AddHandler _rdpRef.SetFocusToMeNow, AddressOf RDP_SetFocusToMeNow
                AddHandler _rdpRef.ConnectionStateChanged, AddressOf RDP_ConnectionStateChanged
                AddHandler _rdpRef.TitleBarChanged, AddressOf RDP_TitleBarChanged
                AddHandler _rdpRef.RequestAppWindowSize, AddressOf RDP_RequestAppWindowSize
            End If
        End Set
    End Property


    ' Pass the application size to the RDP on request
    Private Sub RDP_RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)
        RaiseEvent RequestAppWindowSize(sender, e)
    End Sub

    ' Close Clicked, pass it on
    Private Sub RDP_CloseTabClicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the default arguments, so the Closing event is raised and the RDP control is
        ' released.
        Me.Close()
    End Sub

    ' Set Focus to me
    Private Sub RDP_SetFocusToMeNow(ByVal sender As Object, ByVal e As EventArgs)
        ' The page is made active before focus is requested, so focus handlers see it as the
        ' active page.
        RaiseEvent SetThisPageAsActive(Me, EventArgs.Empty)
        RaiseEvent FocusToThisPage(Me, EventArgs.Empty)
    End Sub

    ' Changed Connection State
    Private Sub RDP_ConnectionStateChanged(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_ConnectionStateChanged)
        RaiseEvent RedrawTabPanel(Me, EventArgs.Empty)
    End Sub

    ' Title Changed, set the name
    Private Sub RDP_TitleBarChanged(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_TitleBarChanged)
        ' Renaming also changes where the page sorts in CompareTo.
        Me.Name = e.TitleBarText
        RaiseEvent RedrawTabPanel(Me, EventArgs.Empty)
    End Sub

#End Region

#Region "Mouse Clicks"
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_Mouseactivate, we receive Focus.
        ' (WM_MOUSEACTIVATE = 33, WM_PARENTNOTIFY = 528 with WM_LBUTTONDOWN = 513 / WM_RBUTTONDOWN = 516)
        If m.Msg = 33 OrElse _
            (m.Msg = 528 AndAlso (m.WParam = CType(513, IntPtr) OrElse m.WParam = CType(516, IntPtr))) Then
            If Me.ClientRectangle.Contains(Me.PointToClient(Control.MousePosition)) Then
                ' Nothing is raised when the session already has input focus or the page is
                ' closing or closed.
                If Me._rdpRef IsNot Nothing AndAlso Not Me._rdpRef.IsInputFocusOnThisSession AndAlso _
                    Not Me._isClosing AndAlso Not Me._isClosed Then
                    ' This event must be realized before focus is realy called, so it is raised first!
                    RaiseEvent FocusToThisPage(Me, EventArgs.Empty)
                End If
            End If

            ' WM_Setfocus
        ElseIf m.Msg = 7 AndAlso Not Me._isClosed Then
            ' This means System has given this control Input Focus
            RaiseEvent PageReceivedFocus(Me, EventArgs.Empty)
        End If
        ' The base handler always runs, so default message handling goes on after the events.
        MyBase.WndProc(m)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' The modifiers are masked off, so Tab combined with modifiers such as Shift also matches.
        ' The key is still handed to the base class.
        If ((keyData And Windows.Forms.Keys.KeyCode) = Windows.Forms.Keys.Tab) Then
            RaiseEvent PageReceivedFocus(Me, EventArgs.Empty)
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Public Sub RaiseSetFocusToMeEvent()
        ' Closed pages do not request focus.
        If Not Me._isClosed Then
            RaiseEvent FocusToThisPage(Me, EventArgs.Empty)
        End If
    End Sub

    Public Sub RaiseOpenContextMenuEvent()
        RaiseEvent RequestOpenActiveTabContextMenu(Me, EventArgs.Empty)
    End Sub

    Public Sub RaiseOpenPaneContextMenuEvent()
        RaiseEvent RequestOpenActiveTabPaneContextMenu(Me, EventArgs.Empty)
    End Sub
#End Region

#Region "Subroutines"

    Public Sub SetMeAsActivePage()
        ' Closed pages cannot become active.
        If Not Me._isClosed Then
            RaiseEvent SetThisPageAsActive(Me, EventArgs.Empty)
        End If
    End Sub

    Public Sub MoveToNextPage()
        RaiseEvent RequestMoveToNextPage(Me, EventArgs.Empty)
    End Sub

    Public Sub MoveToPreviousPage()
        RaiseEvent RequestMoveToPreviousPage(Me, EventArgs.Empty)
    End Sub

    Public Sub MoveToNextPageGroup()
        RaiseEvent RequestMoveToNextPageGroup(Me, EventArgs.Empty)
    End Sub

    Public Sub MoveToPreviousPageGroup()
        RaiseEvent RequestMoveToPreviousPageGroup(Me, EventArgs.Empty)
    End Sub

    Public Function GetPageGroupSize() As Size
        If Me._rdpRef IsNot Nothing Then
            Return Me._rdpRef.GetConnectionWindowSize()
        Else
            ' A fixed 10 by 10 size is returned when no RDP control is attached.
            Return New Size(10, 10)
        End If
    End Function

    Public Function GetStatusBarHeight() As Integer
        If Me._rdpRef IsNot Nothing Then
            Return Me._rdpRef.GetStatusBarHeight()
        Else
            ' Without an RDP control there is no status bar, so the height is 0.
            Return 0
        End If
    End Function

    Public Property TerminalVisibility() As Boolean
        Get
            ' Reads False and ignores writes when no RDP control is attached.
            Return Me._rdpRef IsNot Nothing AndAlso Me._rdpRef.TerminalVisibility
        End Get
        Set(ByVal value As Boolean)
            If Me._rdpRef IsNot Nothing Then
                Me._rdpRef.TerminalVisibility = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the status bar visibility from before a screenshot so that it can be restored
    ''' afterwards.
    ''' </summary>
    Private _isScreenShotting As Boolean = False
    Private _isStatusBarEnabled As Boolean = True

    Public Property PrepareForScreenShot() As Boolean
        Get
            Return _isScreenShotting
        End Get
        Set(ByVal value As Boolean)
            If _rdpRef IsNot Nothing Then
                ' Setting True records the status bar's visibility and hides it, and setting False
                ' puts back the recorded value; without an RDP control only the flag changes.
                If value Then
                    _isStatusBarEnabled = _rdpRef.StatusBarVisible
                    _rdpRef.StatusBarVisible = False
                Else
                    _rdpRef.StatusBarVisible = _isStatusBarEnabled
                End If
            End If
            _isScreenShotting = value
        End Set
    End Property

#End Region

#Region "Name And Icon"
    ''' <summary>
    ''' Stored for callers; no code in this class reads either rectangle.
    ''' </summary>
    Public Property TabHitRectangle() As Rectangle
        Get
            Return _tabHitRectangle
        End Get
        Set(ByVal value As Rectangle)
            _tabHitRectangle = value
        End Set
    End Property
    Public Property TabDragRectangle() As Rectangle
        Get
            Return _tabDragRectangle
        End Get
        Set(ByVal value As Rectangle)
            _tabDragRectangle = value
        End Set
    End Property

    Public ReadOnly Property PageIcon() As Icon
        Get
            If _rdpRef IsNot Nothing Then
                ' Connected and Connecting get their own icons, and every other state, like a
                ' missing RDP control, gets the disconnected icon.
                Select Case _rdpRef.CurrentConnectionState
                    Case RDPProp.Enums.RDPConnectionState.Connected
                        Return _connectedIcon
                    Case RDPProp.Enums.RDPConnectionState.Connecting
                        Return _connectingIcon
                    Case Else
                        Return _disconnectedIcon
                End Select
            End If
            Return _disconnectedIcon
        End Get
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Returns the page group that owns this page, or Nothing
    ''' </summary>
    Public ReadOnly Property MyParentPageGroup() As PageGroup
        Get
            ' The type checks need exact types, so a page whose parent is a subclass of Panel, or
            ' whose grandparent is a subclass of PageGroup, gets Nothing.
            If Me.Parent IsNot Nothing AndAlso _
                Me.Parent.GetType Is GetType(System.Windows.Forms.Panel) AndAlso _
                Me.Parent.Parent IsNot Nothing AndAlso Me.Parent.Parent.GetType Is GetType(PageGroup) Then
                Return CType(Me.Parent.Parent, PageGroup)
            Else
                Return Nothing
            End If
        End Get
    End Property

#End Region

#Region "Sorter"
    Public Function CompareTo(ByVal other As Page) As Integer Implements IComparable(Of Page).CompareTo
        ' Names are compared first, and only equal names fall back to the creation timestamp.
        Dim result As Integer = Me.Name.CompareTo(other.Name)
        If result = 0 Then
            result = Me.CreationTimeStamp.CompareTo(other.CreationTimeStamp)
        End If
        Return result
    End Function
#End Region

End Class

#Region "Page without RDP - just for Add"
''' <summary>
''' A placeholder page with no RDP control; its Close does nothing, so it cannot be closed.
''' </summary>
Public Class Page_NewTab
    Inherits Page

    Public Sub New(ByVal newname As String)
        MyBase.New(newname)
    End Sub

    Public Sub New()
        ' The parameterless form uses a name of seven spaces.
        MyBase.New("       ")
    End Sub

    ''' <summary>
    ''' The empty override raises no Closing or Closed events and never sets the closed flags.
    ''' </summary>
    Public Overrides Sub Close(Optional ByVal raiseClosingEvent As Boolean = True, _
                       Optional ByVal enqueueRDPControl As Boolean = True)

    End Sub

End Class
#End Region
