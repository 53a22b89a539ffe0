''' <summary>
''' Asks a handler for several unrelated settings in one request. Every property is a writable pair
''' with an initial value. A handler answers by overwriting whichever values it knows, and the rest
''' keep their defaults. No setter validates its input, so negative or fractional Decimal values
''' pass through unchanged. The four delays and counts are Decimal, and the three switches are
''' Boolean.
''' </summary>
Public Class RDPControlEventArgs_RequestMiscApplicationSettings
    Inherits EventArgs

    ''' <summary>
    ''' Each initializer is the value read back when no handler sets the property. The redial pair
    ''' defaults to a delay of 5 and a count of 10.
    ''' </summary>
    Private _redialDelay As Decimal = 5
    Public Property RedialDelay() As Decimal
        Get
            Return _redialDelay
        End Get
        Set(ByVal Value As Decimal)
            _redialDelay = Value
        End Set
    End Property

    Private _redialTimes As Decimal = 10
    Public Property RedialTimes() As Decimal
        Get
            Return _redialTimes
        End Get
        Set(ByVal Value As Decimal)
            _redialTimes = Value
        End Set
    End Property

    Private _reconnectionDelay As Decimal = 5
    Public Property ReconnectionDelay() As Decimal
        Get
            Return _reconnectionDelay
        End Get
        Set(ByVal Value As Decimal)
            _reconnectionDelay = Value
        End Set
    End Property

    ''' <summary>
    ''' The reconnection pair keeps the same delay of 5 as redialing but allows a count of 20.
    ''' </summary>
    Private _reconnectionTimes As Decimal = 20
    Public Property ReconnectionTimes() As Decimal
        Get
            Return _reconnectionTimes
        End Get
        Set(ByVal Value As Decimal)
            _reconnectionTimes = Value
        End Set
    End Property

    ''' <summary>
    ''' The three Boolean options all default to False, so an unanswered request leaves them off.
    ''' </summary>
    Private _automaticallyCloseOnDisconnection As Boolean = False
    Public Property AutomaticallyCloseOnDisconnection() As Boolean
        Get
            Return _automaticallyCloseOnDisconnection
        End Get
        Set(ByVal Value As Boolean)
            _automaticallyCloseOnDisconnection = Value
        End Set
    End Property

    Private _mayIStealFocusAfterConnecting As Boolean = False
    Public Property MayIStealFocusAfterConnecting() As Boolean
        Get
            Return _mayIStealFocusAfterConnecting
        End Get
        Set(ByVal Value As Boolean)
            _mayIStealFocusAfterConnecting = Value
        End Set
    End Property

    Private _publicModeDisabled As Boolean = False
    Public Property PublicModeDisabled() As Boolean
        Get
            Return _publicModeDisabled
        End Get
        Set(ByVal value As Boolean)
            _publicModeDisabled = value
        End Set
    End Property

End Class
