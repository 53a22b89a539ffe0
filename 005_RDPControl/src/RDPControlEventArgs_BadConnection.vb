''' <summary>
''' Carries a failed connection's server name, numeric error code and reason text to event handlers.
''' The constructor fixes all three, and the read-only properties mean a handler can read them but
''' not change them.
''' </summary>
Public Class RDPControlEventArgs_BadConnection
    Inherits EventArgs

    Sub New(ByVal badServer As String, ByVal code As Integer, ByVal reason As String)
        _serverName = badServer
        _errorCode = code
        _errorReason = reason
    End Sub

    Private _serverName As String = ""
    Public ReadOnly Property ServerName() As String
        Get
            Return _serverName
        End Get
    End Property

    Private _errorCode As Integer = 0
    Public ReadOnly Property ErrorCode() As Integer
        Get
            Return _errorCode
        End Get
    End Property

    Private _errorReason As String = ""
    Public ReadOnly Property ErrorReason() As String
        Get
            Return _errorReason
        End Get
    End Property

End Class
