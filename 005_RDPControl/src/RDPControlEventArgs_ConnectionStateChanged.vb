''' <summary>
''' Reports a new connection state to handlers. The constructor takes one of the five
''' RDPConnectionStates values, and the read-only property returns it, so a handler cannot alter the
''' reported state.
''' </summary>
Public Class RDPControlEventArgs_ConnectionStateChanged
    Inherits EventArgs

    Public Enum RDPConnectionStates
        Disconnected = 0
        Connected = 1
        DisconnectedError = 2
        Connecting = 3
        Reconnecting = 4
    End Enum

    Sub New(ByVal newState As RDPConnectionStates)
        _rdpConnectionState = newState
    End Sub

    Private _rdpConnectionState As String = ""
    Public ReadOnly Property RDPConnectionState() As RDPConnectionStates
        Get
            Return _rdpConnectionState
        End Get
    End Property

End Class
