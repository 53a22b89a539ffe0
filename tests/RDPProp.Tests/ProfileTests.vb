Imports System.IO
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports RDPProp

Public Class ProfileTests
    Private Shared Function NewProfile() As RDPConnectionProperties
        ' The spaces around the server name are trimmed on read, and the non-ASCII passwords check
        ' that protection keeps every character.
        Dim p As New RDPConnectionProperties With {.ServerName = " srv1 ", .UserName = "bob", .RDPPort = 3390}
        p.SetPassword("pässwörd€")
        p.SetTSGatewayPassword("gätewäy")
        p.ResourceDevicesList = New StringCollection From {"usb1", "cam2"}
        Return p
    End Function

    ''' <summary>
    ''' Passes the written XML out through xml so the test can inspect what was stored.
    ''' </summary>
    Private Shared Function RoundTrip(Of T)(ByVal p As T, ByRef xml As String) As T
        Dim xs As New XmlSerializer(GetType(T))
        Dim w As New StringWriter
        xs.Serialize(w, p)
        xml = w.ToString
        Return CType(xs.Deserialize(New StringReader(xml)), T)
    End Function

    <Fact>
    Public Sub P1_CopyKeepsPropertiesPasswordsAndAutoNamingFlag()
        Dim p = NewProfile()
        ' With auto naming off, an empty FavoriteName stays empty in the copy; with it on, P2
        ' reads the name srv1 from the server.
        p.UseAutoFavoriteNamingForEmptyFavoriteNames = False
        p.FavoriteName = ""
        Dim c As New RDPConnectionProperties(p)
        Assert.Equal("", c.FavoriteName)
        Assert.Equal("srv1", c.ServerName)
        Assert.Equal(3390, c.RDPPort)
        Assert.Equal("pässwörd€", c.GetDecryptedPassword)
        Assert.Equal("gätewäy", c.GetDecryptedTSGatewayPassword)
        Assert.Equal({"usb1", "cam2"}, c.ResourceDevicesList.Cast(Of String))
    End Sub

    <Fact>
    Public Sub P2_XmlRoundTripKeepsDeviceListAndProtectedPassword()
        Dim xml As String = Nothing
        Dim back = RoundTrip(NewProfile(), xml)
        ' The protected password is never written in the clear.
        Assert.DoesNotContain("pässwörd", xml)
        Assert.Equal({"usb1", "cam2"}, back.ResourceDevicesList.Cast(Of String))
        Assert.Equal("srv1", back.FavoriteName)
        Assert.Equal("pässwörd€", back.GetDecryptedPassword)
    End Sub

    <Fact>
    Public Sub P3_ExportableWritesPlainPasswordsAndConvertsBack()
        Dim xml As String = Nothing
        Dim back = RoundTrip(New RDPConnectionPropertiesExportable(NewProfile()), xml)
        ' The exportable form writes both passwords as plain text; ToRDPConnectionProperties
        ' protects them again.
        Assert.Contains("<password>pässwörd€</password>", xml)
        Assert.Contains("<TSGatewayPassword>gätewäy</TSGatewayPassword>", xml)
        Dim p = back.ToRDPConnectionProperties
        Assert.Equal("pässwörd€", p.GetDecryptedPassword)
        Assert.Equal("gätewäy", p.GetDecryptedTSGatewayPassword)
        Assert.Equal(2, p.ResourceDevicesList.Count)
    End Sub

    <Fact>
    Public Sub P4_PasswordsDecryptWithTheStoredKeyAndClear()
        Dim p = NewProfile()
        Assert.Equal("pässwörd€", p.GetDecryptedPassword)
        ' Password reads empty while the secret lives in EncryptedPassword; assigning an empty
        ' Password leaves it in place, and only SetPassword("") clears it to Nothing.
        Assert.Equal("", p.Password)
        p.Password = ""
        Assert.Equal("pässwörd€", p.GetDecryptedPassword)
        p.SetPassword("")
        Assert.Null(p.EncryptedPassword)
        Assert.Equal("", p.GetDecryptedPassword)
    End Sub

    <Fact>
    Public Sub DamagedPasswordBytesReadAsNoPassword()
        Dim p = NewProfile()
        ' Bytes that do not decrypt read as no password, and the copy constructor drops them.
        p.EncryptedPassword = New Byte() {1, 2, 3}
        Assert.Equal("", p.GetDecryptedPassword)
        Assert.Null(New RDPConnectionProperties(p).EncryptedPassword)
    End Sub

    <Fact>
    Public Sub P5_FolderPathsEncodeDecodeAndCompare()
        Dim p As New RDPConnectionProperties
        ' A new profile has no folder path at all.
        Assert.Null(p.GetFavoriteFolderPathArray)
        p.SetFavoriteFolderPathArray({"ROOT", "Work\Lab", "a b"})
        Assert.Equal({"ROOT", "Work\Lab", "a b"}, p.GetFavoriteFolderPathArray)
        ' The backslash inside Work\Lab is escaped, so the encoded path still splits into three
        ' parts.
        Assert.Equal(3, p.EncodedFavoriteFolderPath.Split("\"c).Length)
        ' Comparison ignores case; {A, B} and {AB} differ because part boundaries count, and
        ' Nothing differs from the default root.
        Assert.True(RDPConnectionProperties.ArePathsEqual(p.EncodedFavoriteFolderPath, RDPConnectionProperties.EncodePathArray({"root", "WORK\LAB", "A B"})))
        Assert.False(RDPConnectionProperties.ArePathArraysEqual({"A", "B"}, {"AB"}))
        Assert.False(RDPConnectionProperties.ArePathArraysEqual(Nothing, RDPConnectionProperties.GetDefaultRootPath))
    End Sub

    <Fact>
    Public Sub P11_MasksMarkEverySettingUnsetOrSet()
        Dim m As New RDPConnectionProperties
        m.SetPassword("x")
        ' Masking to null clears the strings, zeroes the port and turns the masks off, yet keeps
        ' the encrypted password, which still reads x.
        m.SetValuesToNullForMasking()
        Assert.Null(m.ServerName)
        m.ServerName = "srv"
        ' Setting one field leaves the others unset.
        Assert.Null(m.FavoriteName)
        Assert.Null(m.ResourceDevicesList)
        Assert.Equal(0, m.RDPPort)
        Assert.False(m.PasswordMask)
        Assert.Equal("x", m.GetDecryptedPassword)
        m = New RDPConnectionProperties
        m.SetValuesToNONNullForMasking()
        ' The non-null mask fills strings with A and sets the flags; its fields can still be set
        ' back to Nothing.
        Assert.Equal("A", m.FavoriteName)
        m.FavoriteName = Nothing
        Assert.Null(m.FavoriteName)
        Assert.True(m.PasswordMask And m.TSGatewayPasswordMask And m.ResourceDevices)
        Assert.Equal(1, m.ResourceDevicesList.Count)
        ' Assigning the list to itself keeps one entry rather than doubling it.
        m.ResourceDevicesList = m.ResourceDevicesList
        Assert.Equal(1, m.ResourceDevicesList.Count)
    End Sub
End Class
