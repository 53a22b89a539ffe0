Imports Microsoft.Win32
Imports System.Xml
Imports System.Xml.Serialization

<System.Xml.Serialization.XmlRoot("RDPConnectionPropertiesExportable")> _
Public Class RDPConnectionPropertiesExportable
    Inherits RDPConnectionProperties

    Public Sub New()
    End Sub
    Public Sub New(ByVal p As RDPConnectionProperties)
        MyBase.New(p)
        Password = p.GetDecryptedPassword
    End Sub

    <System.Xml.Serialization.XmlElement("password")> _
    Public Overrides Property Password() As String
        Get
            Return MyBase.GetDecryptedPassword
        End Get
        Set(ByVal Value As String)
            MyBase.SetPassword(Value)
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("encryptedPassword")> _
    Public Overrides Property EncryptedPassword() As Byte()
        Get
            ' Dim s(-1) gives a zero-length array, so the encryptedPassword element is written
            ' with no bytes, and any value read back in is dropped by the empty setter.
            Dim s(-1) As Byte
            Return s
        End Get
        Set(ByVal Value As Byte())

        End Set
    End Property

    ''' <summary>
    ''' The gateway password is exported as decrypted text, like Password, and stored back through
    ''' SetTSGatewayPassword on import.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("TSGatewayPassword")> _
    Public Overrides Property TSGatewayPassword() As String
        Get
            Return MyBase.GetDecryptedTSGatewayPassword
        End Get
        Set(ByVal Value As String)
            MyBase.SetTSGatewayPassword(Value)
        End Set
    End Property

    <System.Xml.Serialization.XmlElement("TSGatewayEncryptedPassword")> _
    Public Overrides Property TSGatewayEncryptedPassword() As Byte()
        Get
            Dim s(-1) As Byte
            Return s
        End Get
        Set(ByVal Value As Byte())

        End Set
    End Property

    ''' <summary>
    ''' Builds a plain RDPConnectionProperties from this instance through its copy constructor, so
    ''' the result no longer exposes the decrypted password properties.
    ''' </summary>
    Public Function ToRDPConnectionProperties() As RDPConnectionProperties
        Return New RDPConnectionProperties(Me)
    End Function
End Class
