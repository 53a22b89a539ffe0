''' <summary>
''' Carries redial and reconnection settings as Decimal values in event data. Each field has its own
''' default: a redial delay of 5 with 10 tries, and a reconnection delay of 5 with 20 tries.
''' </summary>
Public Class RDPControlEventArgs_RequestRedialParams

    Inherits System.EventArgs

    'private member
    Private _redialDelay As Decimal = 5
    Private _redialTimes As Decimal = 10
    Private _reconnectionDelay As Decimal = 5
    Private _reconnectionTimes As Decimal = 20

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Calls the parameterless constructor first, then replaces only the redial pair, so the
    ''' reconnection values keep their defaults. For example, New(3, 4) gives redial delay 3 and 4
    ''' tries, with reconnection still 5 and 20.
    ''' </summary>
    Public Sub New(ByVal newRedialDelay As Decimal, ByVal newRedialTimes As Decimal)
        Me.New()
        _redialDelay = newRedialDelay
        _redialTimes = newRedialTimes
    End Sub

    ''' <summary>
    ''' None of the setters check their range, so any Decimal is stored as given, including zero,
    ''' negative or fractional values.
    ''' </summary>
    Public Property RedialDelay() As Decimal
        Get
            Return _redialDelay
        End Get
        Set(ByVal newValue As Decimal)
            _redialDelay = newValue
        End Set
    End Property

    Public Property RedialTimes() As Decimal
        Get
            Return _redialTimes
        End Get
        Set(ByVal newValue As Decimal)
            _redialTimes = newValue
        End Set
    End Property

    Public Property ReconnectionDelay() As Decimal
        Get
            Return _reconnectionDelay
        End Get
        Set(ByVal newValue As Decimal)
            _reconnectionDelay = newValue
        End Set
    End Property

    Public Property ReconnectionTimes() As Decimal
        Get
            Return _reconnectionTimes
        End Get
        Set(ByVal newValue As Decimal)
            _reconnectionTimes = newValue
        End Set
    End Property

End Class
