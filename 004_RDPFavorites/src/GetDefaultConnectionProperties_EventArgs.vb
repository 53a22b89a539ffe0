' Event data holding one connection-properties object, which starts as a fresh instance, for event
' handlers to read or replace.
Imports RDPProp
Public Class GetDefaultConnectionProperties_EventArgs
    Inherits System.EventArgs

    Private _prop As New RDPProp.RDPConnectionProperties
    Public Property DefaultConnectionProperties() As RDPProp.RDPConnectionProperties
        Get
            Return Me._prop
        End Get
        Set(ByVal Value As RDPProp.RDPConnectionProperties)
            ' Stores a new instance built from Value, not Value itself.
            Me._prop = New RDPConnectionProperties(Value)
        End Set
    End Property

End Class
