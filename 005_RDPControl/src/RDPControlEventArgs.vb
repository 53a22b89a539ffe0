' Carries event payloads for the RDP control as four EventArgs types. Each is filled once through
' its constructor and then exposed only through read-only properties, so a handler cannot alter
' what the raiser sent. The favorites payload pairs connection properties with a separate password
' string. The title and MRU payloads each hold one string, and the menu payload holds four on/off
' flags plus the reconnect caption.
Imports RDPProp

Public Class RDPControlEventArgs_SaveToFavorites
    Inherits EventArgs

    Private _properties As RDPProp.RDPConnectionProperties = Nothing
    Private _password As String = ""

    ''' <summary>
    ''' Stores both references as given without any checks, so Nothing for either argument reaches
    ''' the handler unchanged.
    ''' </summary>
    Public Sub New(ByVal properties As RDPProp.RDPConnectionProperties, ByVal pass As String)
        Me._properties = properties
        Me._password = pass
    End Sub

    Public ReadOnly Property ConnectionProperties() As RDPProp.RDPConnectionProperties
        Get
            Return Me._properties
        End Get
    End Property

    Public ReadOnly Property Password() As String
        Get
            Return Me._password
        End Get
    End Property

End Class

Public Class RDPControlEventArgs_TitleBarChanged
    Inherits EventArgs

    Private _newTitle As String = Nothing

    Public Sub New(ByVal newTitle As String)
        Me._newTitle = newTitle
    End Sub

    Public ReadOnly Property TitleBarText() As String
        Get
            Return Me._newTitle
        End Get
    End Property

End Class

Public Class RDPControlEventArgs_AddToMRUServers
    Inherits EventArgs

    Private _server As String = Nothing

    Public Sub New(ByVal newServer As String)
        Me._server = newServer
    End Sub

    Public ReadOnly Property ServerName() As String
        Get
            Return Me._server
        End Get
    End Property
End Class


Public Class RDPControlEventArgs_ConnectionMenuChanged
    Inherits EventArgs

    Private _saveToFavorites As Boolean = False
    Private _screenCapture As Boolean = False
    Private _reconnect As Boolean = False
    Private _disconnect As Boolean = False
    ''' <summary>
    ''' The constructor always overwrites this initializer, so a caller passing Nothing gets Nothing
    ''' here rather than this default; the ampersand marks the menu access key in Windows Forms.
    ''' </summary>
    Private _reconnectText As String = "&Reconnect"

    ''' <summary>
    ''' Arguments map one-to-one onto the flags in order, so swapping two Booleans at a call site
    ''' still compiles without complaint.
    ''' </summary>
    Public Sub New(ByVal newSaveToFavorites As Boolean, _
                   ByVal newScreenCapture As Boolean, _
                   ByVal newReconnect As Boolean, _
                   ByVal newDisconnect As Boolean, _
                   ByVal newReconnectText As String)

        Me._saveToFavorites = newSaveToFavorites
        Me._screenCapture = newScreenCapture
        Me._reconnect = newReconnect
        Me._disconnect = newDisconnect
        Me._reconnectText = newReconnectText

    End Sub

    Public ReadOnly Property SaveToFavorites() As Boolean
        Get
            Return Me._saveToFavorites
        End Get
    End Property

    Public ReadOnly Property ScreenCapture() As Boolean
        Get
            Return Me._screenCapture
        End Get
    End Property

    Public ReadOnly Property Reconnect() As Boolean
        Get
            Return Me._reconnect
        End Get
    End Property

    Public ReadOnly Property Disconnect() As Boolean
        Get
            Return Me._disconnect
        End Get
    End Property

    Public ReadOnly Property ReconnectText() As String
        Get
            Return Me._reconnectText
        End Get
    End Property
End Class
