''' <summary>
''' Asks a handler for title bar text. There is one string for a new connection, one each for the
''' connecting, connected and disconnected states, and a maximum length. Every property is writable
''' and keeps its initial value if no handler sets it.
''' </summary>
Public Class RDPControlEventArgs_RequestTitleBarStyles
    Inherits EventArgs

    Private _newConnection As String = "New Connection"
    Public Property NewConnection() As String
        Get
            Return _newConnection
        End Get
        Set(ByVal Value As String)
            _newConnection = Value
        End Set
    End Property

    ''' <summary>
    ''' The three state strings share the default "%D". This class never expands it; it only carries
    ''' the text.
    ''' </summary>
    Private _connecting As String = "%D"
    Public Property Connecting() As String
        Get
            Return _connecting
        End Get
        Set(ByVal Value As String)
            _connecting = Value
        End Set
    End Property

    Private _connected As String = "%D"
    Public Property Connected() As String
        Get
            Return _connected
        End Get
        Set(ByVal Value As String)
            _connected = Value
        End Set
    End Property

    Private _disconnected As String = "%D"
    Public Property Disconnected() As String
        Get
            Return _disconnected
        End Get
        Set(ByVal Value As String)
            _disconnected = Value
        End Set
    End Property

    ''' <summary>
    ''' MaxLength defaults to 0, and nothing here enforces it or compares it with the strings.
    ''' </summary>
    Private _maxLength As Integer = 0
    Public Property MaxLength() As Integer
        Get
            Return _maxLength
        End Get
        Set(ByVal Value As Integer)
            _maxLength = Value
        End Set
    End Property

End Class
