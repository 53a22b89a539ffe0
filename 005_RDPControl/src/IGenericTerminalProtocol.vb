Namespace Global.NorveTec.Protocol

    ''' <summary>
    ''' What a tab host asks of a terminal session control, whatever protocol it speaks: show or
    ''' hide it on tab switches, suspend and cache it, and the commands of its menus.
    ''' </summary>
    Public Interface IGenericTerminalProtocol
        Property TerminalVisibility() As Boolean
        ReadOnly Property ShouldBeCached() As Boolean
        Function AmIAPropertyEditor() As Boolean
        Function SuspendProtocolAndGetCacheReference() As Object
        Function CloseTerminalControl() As Boolean
        Sub SuspendTimersAndRDPAndDisconnect()
        Sub ResumeTimersAndRDP()
        Sub Close()
        Sub Connect()
        Sub Disconnect()
        Sub Reconnect()
        Sub SaveToFavorites()
        Sub ScreenCapture()
        Sub ScreenRegionCapture()
        Sub ChangeDisplayName()
        Sub OnControlFocusedOrActivated()
        Sub OnCloseTabClicked()
        Sub OnConnectButtonClicked()
    End Interface

End Namespace
