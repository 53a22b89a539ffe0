' Holds one remote desktop connection profile: target server, credentials, display, redirection,
' performance, startup program and gateway settings, saved to XML under the element names given in
' the attributes. Passwords are kept only as bytes protected with ProtectedData for the current
' Windows user. The readable Password properties always return "", and the copy constructor moves
' secrets by decrypting them from the source and protecting them again. The favorite folder
' location is one string of XmlConvert-encoded segments joined by backslashes, and shared helpers
' encode, decode and compare such strings. Two masking methods put the copied settings into fixed
' marker states, and instances sort by favorite name.
Imports System.Security.Cryptography
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

''' <summary>
''' The root element is RDPConnectionProperties. Properties marked XmlIgnore (auto naming and both
''' mask flags) are not written, so a deserialized profile keeps their field defaults.
''' </summary>
<XmlRoot("RDPConnectionProperties")> _
Public Class RDPConnectionProperties
    Implements IComparable
    ''' <summary>
    ''' Builds an independent copy of p through the public properties, so trimming, favorite-name
    ''' fallback and list copying all apply to the copied values.
    ''' </summary>
    Sub New(ByVal p As RDPConnectionProperties)
        MyBase.New()
        Me.RDPPort = p.RDPPort
        Me.ConnectToConsole = p.ConnectToConsole
        ' Auto naming is copied before FavoriteName so the setter below follows p's setting.
        ' ServerName is copied first for the same reason, since a blank name with auto naming on
        ' falls back to ServerName.
        Me.UseAutoFavoriteNamingForEmptyFavoriteNames = p.UseAutoFavoriteNamingForEmptyFavoriteNames
        Me.ServerName = p.ServerName
        ' Reads through p's getter. With auto naming on and a blank stored name this yields
        ' p.ServerName, and the copy then stores that server name as a real value, e.g. p with
        ' ServerName "host1" and FavoriteName "" gives a copy whose stored name is "host1".
        Me.FavoriteName = p.FavoriteName
        Me.EncodedFavoriteFolderPath = p.EncodedFavoriteFolderPath
        Me.UserName = p.UserName
        ' The encrypted bytes are not shared; they are decrypted and protected again. If p's bytes
        ' cannot be unprotected, GetDecryptedPassword returns "", SetPassword("") stores Nothing,
        ' and the copy has no password.
        Me.SetPassword(p.GetDecryptedPassword)
        Me.DomainName = p.DomainName
        Me.DesktopWidth = p.DesktopWidth
        Me.DesktopHeight = p.DesktopHeight
        Me.DesktopDisplayMode = p.DesktopDisplayMode
        Me.ScaleDesktopToFit = p.ScaleDesktopToFit
        Me.HideStatusBar = p.HideStatusBar
        Me.BitDepth = p.BitDepth
        Me.AudioRedirectionMode = p.AudioRedirectionMode
        Me.KeyboardHookMode = p.KeyboardHookMode
        Me.ResourceDrives = p.ResourceDrives
        Me.ResourcePrinters = p.ResourcePrinters
        Me.ResourceSerialPorts = p.ResourceSerialPorts
        Me.ResourceSmartCards = p.ResourceSmartCards
        Me.ResourceDevices = p.ResourceDevices
        Me.ResourceClipboard = p.ResourceClipboard
        Me.ResourceDrivesList = p.ResourceDrivesList
        ' The ResourceDevicesList setter copies the elements into a new collection, so the two
        ' profiles do not share one list. It stays Nothing if p's list is Nothing.
        Me.ResourceDevicesList = p.ResourceDevicesList
        Me.DisableCompression = p.DisableCompression
        Me.DisplayDesktopBackground = p.DisplayDesktopBackground
        Me.DisplayContentsWhileDragging = p.DisplayContentsWhileDragging
        Me.DisplayMenuWindowAnimations = p.DisplayMenuWindowAnimations
        Me.DisplayThemes = p.DisplayThemes
        Me.DisplayCursorShadows = p.DisplayCursorShadows
        Me.DisplayCursorBlinking = p.DisplayCursorBlinking
        Me.DisplayDesktopComposition = p.DisplayDesktopComposition
        Me.DisplayFontSmoothing = p.DisplayFontSmoothing
        Me.CacheBitmaps = p.CacheBitmaps
        Me.AuthenticationLevel = p.AuthenticationLevel
        Me.StartProgramAfterLogon = p.StartProgramAfterLogon
        Me.StartProgramPath = p.StartProgramPath
        Me.StartProgramWorkingFolder = p.StartProgramWorkingFolder
        Me.AutoReconnect = p.AutoReconnect
        Me.AutoRedial = p.AutoRedial

        Me.TSGatewayEnabled = p.TSGatewayEnabled
        Me.TSGatewayAutoDetect = p.TSGatewayAutoDetect
        Me.TSGatewayServer = p.TSGatewayServer
        Me.TSGatewayBypassForLocal = p.TSGatewayBypassForLocal
        Me.TSGatewayLogonAuthMethod = p.TSGatewayLogonAuthMethod
        Me.NetworkLevelAuthentication = p.NetworkLevelAuthentication
        Me.TSGatewayUsername = p.TSGatewayUsername
        ' Same decrypt and re-protect path as the main password. A gateway password that cannot be
        ' decrypted ends up as Nothing in the copy.
        Me.SetTSGatewayPassword(p.GetDecryptedTSGatewayPassword)
        Me.TSGatewayDomain = p.TSGatewayDomain

        ' The mask flags are copied as plain Booleans and have no effect on the stored password
        ' bytes.
        Me.PasswordMask = p.PasswordMask
        Me.TSGatewayPasswordMask = p.TSGatewayPasswordMask
    End Sub
    'PURELY for when masking properties that we are not overriding.
    Sub SetValuesToNONNullForMasking()
        ' Puts every copied setting to a non-zero, non-Nothing marker value. Auto naming goes off,
        ' so a name later set to Nothing reads as Nothing. The encrypted password bytes are left
        ' alone, and only the mask flags are touched.
        Me.RDPPort = 1
        Me.ConnectToConsole = True
        Me.UseAutoFavoriteNamingForEmptyFavoriteNames = False
        Me.ServerName = "A"
        Me.FavoriteName = "A"
        Me.UserName = "A"
        Me.DomainName = "A"
        Me.DesktopWidth = 1
        Me.DesktopHeight = 1
        Me.DesktopDisplayMode = Enums.DisplayMode.FitAppWindow
        Me.ScaleDesktopToFit = True
        Me.HideStatusBar = True
        Me.BitDepth = Enums.RDPColorDepth.EightBit
        Me.AudioRedirectionMode = Enums.RDPAudioRedirection.PlayAtRemote
        Me.KeyboardHookMode = Enums.RDPKeyboardHookMode.AlwaysRemote
        Me.ResourceDrives = True
        Me.ResourcePrinters = True
        Me.ResourceSerialPorts = True
        Me.ResourceSmartCards = True
        Me.ResourceDevices = True
        Me.ResourceClipboard = True
        Me.ResourceDrivesList = "A"
        ' The setter copies the new empty collection into another new one. The Add on the next
        ' line goes through the getter, which returns the stored field, so "A" lands in the
        ' profile's own list.
        Me.ResourceDevicesList = New Specialized.StringCollection
        Me.ResourceDevicesList.Add("A")
        Me.DisableCompression = True
        Me.DisplayDesktopBackground = True
        Me.DisplayContentsWhileDragging = True
        Me.DisplayMenuWindowAnimations = True
        Me.DisplayThemes = True
        Me.DisplayCursorShadows = True
        Me.DisplayCursorBlinking = True
        Me.DisplayDesktopComposition = True
        Me.DisplayFontSmoothing = True
        Me.CacheBitmaps = True
        Me.AuthenticationLevel = Enums.RDPAuthLevel.Attempt
        Me.StartProgramAfterLogon = True
        Me.StartProgramPath = "A"
        Me.StartProgramWorkingFolder = "A"
        Me.AutoReconnect = True
        Me.AutoRedial = True
        Me.TSGatewayEnabled = True
        Me.TSGatewayAutoDetect = True
        Me.TSGatewayServer = "A"
        Me.TSGatewayBypassForLocal = True
        ' VB allows any Integer to be cast to an enum, so -1 is stored even if no member of
        ' TSGatewayLogonMethod has that value.
        Me.TSGatewayLogonAuthMethod = CType(-1, Enums.TSGatewayLogonMethod)
        Me.NetworkLevelAuthentication = True
        Me.TSGatewayUsername = "A"
        Me.PasswordMask = True
        Me.TSGatewayDomain = "A"
        Me.TSGatewayPasswordMask = True
    End Sub
    ''' <summary>
    ''' Sets the same properties as SetValuesToNONNullForMasking, but to zero, False, Nothing or the
    ''' listed enum members. Auto naming is False in both methods, so FavoriteName really reads
    ''' Nothing here instead of falling back to ServerName. The encrypted password bytes and the
    ''' favorite folder path are left untouched.
    ''' </summary>
    Sub SetValuesToNullForMasking()
        Me.RDPPort = 0
        Me.ConnectToConsole = False
        Me.UseAutoFavoriteNamingForEmptyFavoriteNames = False
        Me.ServerName = Nothing
        Me.FavoriteName = Nothing
        Me.UserName = Nothing
        Me.DomainName = Nothing
        Me.DesktopWidth = 0
        Me.DesktopHeight = 0
        Me.DesktopDisplayMode = Enums.DisplayMode.Custom
        Me.ScaleDesktopToFit = False
        Me.HideStatusBar = False
        Me.BitDepth = Enums.RDPColorDepth.ColorDepthNotSpecified
        Me.AudioRedirectionMode = Enums.RDPAudioRedirection.RedirectToClient
        Me.KeyboardHookMode = Enums.RDPKeyboardHookMode.OnlyLocal
        Me.ResourceDrives = False
        Me.ResourcePrinters = False
        Me.ResourceSerialPorts = False
        Me.ResourceSmartCards = False
        Me.ResourceDevices = False
        Me.ResourceClipboard = False
        Me.ResourceDrivesList = Nothing
        ' Through the setter, Nothing is stored as Nothing, so the getter returns Nothing
        ' afterwards rather than an empty list.
        Me.ResourceDevicesList = Nothing
        Me.DisableCompression = False
        Me.DisplayDesktopBackground = False
        Me.DisplayContentsWhileDragging = False
        Me.DisplayMenuWindowAnimations = False
        Me.DisplayThemes = False
        Me.DisplayCursorShadows = False
        Me.DisplayCursorBlinking = False
        Me.DisplayDesktopComposition = False
        Me.DisplayFontSmoothing = False
        Me.CacheBitmaps = False
        Me.AuthenticationLevel = Enums.RDPAuthLevel.None
        Me.StartProgramAfterLogon = False
        Me.StartProgramPath = Nothing
        Me.StartProgramWorkingFolder = Nothing
        Me.AutoReconnect = False
        Me.AutoRedial = False
        Me.TSGatewayEnabled = False
        Me.TSGatewayAutoDetect = False
        Me.TSGatewayServer = Nothing
        Me.TSGatewayBypassForLocal = False
        Me.TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.SelectLater
        Me.NetworkLevelAuthentication = False
        Me.TSGatewayUsername = Nothing
        Me.TSGatewayPasswordMask = False
        Me.PasswordMask = False
        Me.TSGatewayDomain = Nothing
        Me.TSGatewayPasswordMask = False
    End Sub
    ''' <summary>
    ''' Orders profiles by the FavoriteName getter using culture-aware String.CompareTo. With auto
    ''' naming on, a blank name sorts by ServerName. obj must be an RDPConnectionProperties
    ''' (DirectCast), and this instance's FavoriteName must not be Nothing.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        Return Me.FavoriteName.CompareTo(DirectCast(obj, RDPConnectionProperties).FavoriteName)
    End Function
    ''' <summary>
    ''' Field initializers supply all defaults, e.g. port 3389, auto naming on and an empty device
    ''' list.
    ''' </summary>
    Sub New()
        MyBase.New()
    End Sub
    <XmlElement("serverName")> _
    Public Property ServerName() As String
        Get
            Return _serverName
        End Get
        Set(ByVal Value As String)
            ' Stores a trimmed copy, e.g. "  host1 " becomes "host1". Nothing is kept as Nothing
            ' rather than turned into "".
            If Value IsNot Nothing Then
                _serverName = Value.Trim
            Else
                _serverName = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Not serialized, so every deserialized or default-built profile starts with the field default
    ''' True.
    ''' </summary>
    <XmlIgnore()> _
    Public Property UseAutoFavoriteNamingForEmptyFavoriteNames() As Boolean
        Get
            Return _autoFavoriteName
        End Get
        Set(ByVal Value As Boolean)
            _autoFavoriteName = Value
        End Set
    End Property
    <XmlElement("favoriteName")> _
    Public Property FavoriteName() As String
        Get
            ' Fallback at read time: with auto naming on, a stored name that is Nothing or
            ' whitespace reads as the current ServerName, so it follows later server changes.
            If _autoFavoriteName Then
                If _favoriteName Is Nothing OrElse _favoriteName.Trim = "" Then
                    Return ServerName
                End If
            End If

            Return _favoriteName
        End Get
        Set(ByVal Value As String)
            ' Nothing is stored as is, even with auto naming on. The getter still falls back to
            ' ServerName in that case.
            If Value Is Nothing Then
                _favoriteName = Nothing
            Else
                ' A blank value with auto naming on takes a snapshot of ServerName at this moment,
                ' e.g. ServerName "host1" and value "  " stores "host1". Later server changes do
                ' not update it. Without auto naming the same value is stored as "".
                If _autoFavoriteName AndAlso Value.Trim = "" Then
                    _favoriteName = ServerName
                Else
                    _favoriteName = Value.Trim
                End If
            End If
        End Set
    End Property
    <XmlElement("encodedFavoriteFolderPath")> _
    Public Property EncodedFavoriteFolderPath() As String
        Get
            Return _favoriteFolderPath
        End Get
        Set(ByVal Value As String)
            _favoriteFolderPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Stores the array in its encoded one-string form; see EncodePathArray.
    ''' </summary>
    Public Sub SetFavoriteFolderPathArray(ByVal pathArray As String())
        _favoriteFolderPath = EncodePathArray(pathArray)
    End Sub
    ''' <summary>
    ''' Nothing comes back when no path has been set, because an empty encoded path decodes to
    ''' Nothing.
    ''' </summary>
    Public Function GetFavoriteFolderPathArray() As String()
        Return DecodePathArray(_favoriteFolderPath)
    End Function
    ''' <summary>
    ''' Each segment goes through XmlConvert.EncodeName, which escapes characters not allowed in XML
    ''' names, including "\" itself, so the backslash joiner cannot clash with segment text.
    ''' Example: {"ROOT", "My Servers"} gives "ROOT\My_x0020_Servers". Nothing gives "".
    ''' </summary>
    Public Shared Function EncodePathArray(ByVal pathArray As String()) As String
        Dim encodedPath As String = ""

        If pathArray IsNot Nothing Then
            For i As Integer = 0 To pathArray.Length - 1
                If i > 0 Then encodedPath += "\"
                encodedPath += XmlConvert.EncodeName(pathArray(i))
            Next
        End If

        Return encodedPath
    End Function
    ''' <summary>
    ''' In VB, Nothing = "" is True, so both an empty string and Nothing return Nothing. Otherwise
    ''' the string is split on "\" and each part is decoded, reversing EncodePathArray.
    ''' </summary>
    Public Shared Function DecodePathArray(ByVal path As String) As String()
        If path = "" Then
            Return Nothing
        End If

        Dim pathArray As String() = path.Split(New Char() {"\"c})
        For i As Integer = 0 To pathArray.Length - 1
            pathArray(i) = XmlConvert.DecodeName(pathArray(i))
        Next

        Return pathArray
    End Function
    ''' <summary>
    ''' Two empty or Nothing paths both decode to Nothing and so compare equal.
    ''' </summary>
    Public Shared Function ArePathsEqual(ByVal path1 As String, ByVal path2 As String) As Boolean
        Return ArePathArraysEqual(DecodePathArray(path1), DecodePathArray(path2))
    End Function
    Public Shared Function ArePathArraysEqual(ByVal pathArray1 As String(), ByVal pathArray2 As String()) As Boolean
        If pathArray1 Is Nothing AndAlso pathArray2 Is Nothing Then
            'Two null arrays are considered equal
            Return True
        ElseIf pathArray1 Is Nothing OrElse pathArray2 Is Nothing Then
            'One null array is not equal to a non-null array
            Return False
        End If

        'Make both paths the same case
        Dim i, j As Integer
        ' The elements are uppercased in place, so the arrays passed in are changed. ArePathsEqual
        ' passes freshly decoded arrays, which makes this harmless there.
        For i = 0 To pathArray1.Length - 1
            pathArray1(i) = pathArray1(i).ToUpper
        Next
        For j = 0 To pathArray2.Length - 1
            pathArray2(j) = pathArray2(j).ToUpper
        Next

        ' Equal encoded forms mean the same segment count and case-insensitively equal segments,
        ' e.g. {"root","a"} and {"ROOT","A"} both encode to "ROOT\A".
        If EncodePathArray(pathArray1) = EncodePathArray(pathArray2) Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Returns a new one-element array each call, so a caller that changes it does not affect later
    ''' callers.
    ''' </summary>
    Public Shared Function GetDefaultRootPath() As String()
        Dim path(0) As String
        path(0) = "ROOT"
        Return path
    End Function
    <XmlElement("RDPPort")> _
    Public Property RDPPort() As Integer
        Get
            Return _RDPPort
        End Get
        Set(ByVal Value As Integer)
            _RDPPort = Value
        End Set
    End Property
    <XmlElement("connectToConsole")> _
    Public Property ConnectToConsole() As Boolean
        Get
            Return _connectToConsole
        End Get
        Set(ByVal Value As Boolean)
            _connectToConsole = Value
        End Set
    End Property
    <XmlElement("userName")> _
    Public Property UserName() As String
        Get
            Return _userName
        End Get
        Set(ByVal Value As String)
            _userName = Value
        End Set
    End Property
    ''' <summary>
    ''' Written to XML as the getter's value "". When read back, that "" is ignored by the setter,
    ''' so the real secret travels only in encryptedPassword.
    ''' </summary>
    <XmlElement("password")> _
    Public Overridable Property Password() As String
        Get
            'Create a dummy return value. We want to have a property Password, and an assignment operator,
            'but because we don't want to encourage the storage of text passwords, we don't want to support
            'getting them from memory. Hence, we may always return "".
            Return ""
        End Get
        Set(ByVal Value As String)
            'If necessary, encrypt the new value and store the encrypted version in _password
            If Not (Value = "") Then
                ' Because "" and Nothing are skipped, assigning them does not clear an existing
                ' password. Call SetPassword("") to clear it.
                SetPassword(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' XmlSerializer writes the byte array as base64. The setter stores the given array reference,
    ''' so loading a profile restores the protected bytes without decrypting them.
    ''' </summary>
    <XmlElement("encryptedPassword")> Public Overridable Property EncryptedPassword() As Byte()
        Get
            Return _password
        End Get
        Set(ByVal Value As Byte())
            _password = Value
        End Set
    End Property
    Public Overridable Sub SetPassword(ByVal pw As String)
        If Not (pw = "") Then
            ' Protects with DataProtectionScope.CurrentUser and key.Key as extra entropy. Only the
            ' same Windows user with the same entropy can unprotect it.
            _password = ProtectedData.Protect(ProtectedPasswordKey.ConvertStringToByteArray(pw), key.Key, DataProtectionScope.CurrentUser)
        Else
            _password = Nothing
        End If
    End Sub
    Public Overridable Function GetDecryptedPassword() As String
        'Returns the decrypted password for this property set.
        Dim returnstring As String
        Try
            If _password IsNot Nothing Then
                ' Any failure, such as bytes protected for another user or with other entropy, is
                ' caught and gives "". A caller therefore cannot tell "no password" from "cannot
                ' decrypt".
                returnstring = ProtectedPasswordKey.ConvertByteArrayToString(ProtectedData.Unprotect(_password, key.Key, DataProtectionScope.CurrentUser))
            Else
                returnstring = ""
            End If
        Catch ex As System.Exception
            returnstring = ""
        End Try
        Return returnstring
    End Function

    <XmlElement("domainName")> _
    Public Property DomainName() As String
        Get
            Return _domainName
        End Get
        Set(ByVal Value As String)
            _domainName = Value
        End Set
    End Property
    <XmlElement("desktopWidth")> _
    Public Property DesktopWidth() As Integer
        Get
            Return _desktopWidth
        End Get
        Set(ByVal Value As Integer)
            _desktopWidth = Value
        End Set
    End Property
    <XmlElement("desktopHeight")> _
    Public Property DesktopHeight() As Integer
        Get
            Return _desktopHeight
        End Get
        Set(ByVal Value As Integer)
            _desktopHeight = Value
        End Set
    End Property
    <XmlElement("hideStatusBar")> _
    Public Property HideStatusBar() As Boolean
        Get
            Return _hideStatusBar
        End Get
        Set(ByVal Value As Boolean)
            _hideStatusBar = Value
        End Set
    End Property
    <XmlElement("bitDepth")> _
    Public Property BitDepth() As Enums.RDPColorDepth
        Get
            Return _bitDepth
        End Get
        Set(ByVal Value As Enums.RDPColorDepth)
            _bitDepth = Value
        End Set
    End Property
    <XmlElement("audioRedirectionMode")> _
    Public Property AudioRedirectionMode() As Enums.RDPAudioRedirection
        Get
            Return _audioRedirectionMode
        End Get
        Set(ByVal Value As Enums.RDPAudioRedirection)
            _audioRedirectionMode = Value
        End Set
    End Property
    <XmlElement("keyboardHookMode")> _
    Public Property KeyboardHookMode() As Enums.RDPKeyboardHookMode
        Get
            Return _keyboardHookMode
        End Get
        Set(ByVal Value As Enums.RDPKeyboardHookMode)
            _keyboardHookMode = Value
        End Set
    End Property
    <XmlElement("resourceDrives")> _
    Public Property ResourceDrives() As Boolean
        Get
            Return _resourceDrives
        End Get
        Set(ByVal Value As Boolean)
            _resourceDrives = Value
        End Set
    End Property
    <XmlElement("resourcePrinters")> _
    Public Property ResourcePrinters() As Boolean
        Get
            Return _resourcePrinters
        End Get
        Set(ByVal Value As Boolean)
            _resourcePrinters = Value
        End Set
    End Property
    <XmlElement("resourceSerialPorts")> _
    Public Property ResourceSerialPorts() As Boolean
        Get
            Return _resourceSerialPorts
        End Get
        Set(ByVal Value As Boolean)
            _resourceSerialPorts = Value
        End Set
    End Property
    <XmlElement("resourceSmartCards")> _
    Public Property ResourceSmartCards() As Boolean
        Get
            Return _resourceSmartCards
        End Get
        Set(ByVal Value As Boolean)
            _resourceSmartCards = Value
        End Set
    End Property
    <XmlElement("displayDesktopBackground")> _
    Public Property DisplayDesktopBackground() As Boolean
        Get
            Return _displayDesktopBackground
        End Get
        Set(ByVal Value As Boolean)
            _displayDesktopBackground = Value
        End Set
    End Property
    <XmlElement("displayContentsWhileDragging")> _
    Public Property DisplayContentsWhileDragging() As Boolean
        Get
            Return _displayContentsWhileDragging
        End Get
        Set(ByVal Value As Boolean)
            _displayContentsWhileDragging = Value
        End Set
    End Property
    <XmlElement("displayMenuWindowAnimations")> _
    Public Property DisplayMenuWindowAnimations() As Boolean
        Get
            Return _displayMenuWindowAnimations
        End Get
        Set(ByVal Value As Boolean)
            _displayMenuWindowAnimations = Value
        End Set
    End Property
    <XmlElement("displayThemes")> _
    Public Property DisplayThemes() As Boolean
        Get
            Return _displayThemes
        End Get
        Set(ByVal Value As Boolean)
            _displayThemes = Value
        End Set
    End Property
    <XmlElement("displayCursorShadows")> _
    Public Property DisplayCursorShadows() As Boolean
        Get
            Return _displayCursorShadows
        End Get
        Set(ByVal Value As Boolean)
            _displayCursorShadows = Value
        End Set
    End Property
    <XmlElement("displayCursorBlinking")> _
    Public Property DisplayCursorBlinking() As Boolean
        Get
            Return _displayCursorBlinking
        End Get
        Set(ByVal Value As Boolean)
            _displayCursorBlinking = Value
        End Set
    End Property
    <XmlElement("cacheBitmaps")> _
    Public Property CacheBitmaps() As Boolean
        Get
            Return _cacheBitmaps
        End Get
        Set(ByVal Value As Boolean)
            _cacheBitmaps = Value
        End Set
    End Property
    <XmlElement("authenticationLevel")> _
    Public Property AuthenticationLevel() As Enums.RDPAuthLevel
        Get
            Return _authenticationLevel
        End Get
        Set(ByVal Value As Enums.RDPAuthLevel)
            _authenticationLevel = Value
        End Set
    End Property
    <XmlElement("desktopDisplayMode")> _
    Public Property DesktopDisplayMode() As Enums.DisplayMode
        Get
            Return _desktopDisplayMode
        End Get
        Set(ByVal Value As Enums.DisplayMode)
            _desktopDisplayMode = Value
        End Set
    End Property
    <XmlElement("resourceDevices")> _
    Public Property ResourceDevices() As Boolean
        Get
            Return _resourceDevices
        End Get
        Set(ByVal Value As Boolean)
            _resourceDevices = Value
        End Set
    End Property
    <XmlElement("resourceClipboard")> _
    Public Property ResourceClipboard() As Boolean
        Get
            Return _resourceClipboard
        End Get
        Set(ByVal Value As Boolean)
            _resourceClipboard = Value
        End Set
    End Property
    <XmlElement("displayDesktopComposition")> _
    Public Property DisplayDesktopComposition() As Boolean
        Get
            Return _displayDesktopComposition
        End Get
        Set(ByVal Value As Boolean)
            _displayDesktopComposition = Value
        End Set
    End Property
    <XmlElement("displayFontSmoothing")> _
    Public Property DisplayFontSmoothing() As Boolean
        Get
            Return _displayFontSmoothing
        End Get
        Set(ByVal Value As Boolean)
            _displayFontSmoothing = Value
        End Set
    End Property
    <XmlElement("startProgramAfterLogon")> _
    Public Property StartProgramAfterLogon() As Boolean
        Get
            Return _startProgramAfterLogon
        End Get
        Set(ByVal Value As Boolean)
            _startProgramAfterLogon = Value
        End Set
    End Property
    <XmlElement("startProgramPath")> _
    Public Property StartProgramPath() As String
        Get
            Return _startProgramPath
        End Get
        Set(ByVal Value As String)
            _startProgramPath = Value
        End Set
    End Property
    <XmlElement("startProgramWorkingFolder")> _
    Public Property StartProgramWorkingFolder() As String
        Get
            Return _startProgramWorkingFolder
        End Get
        Set(ByVal Value As String)
            _startProgramWorkingFolder = Value
        End Set
    End Property
    <XmlElement("autoReconnect")> _
    Public Property AutoReconnect() As Boolean
        Get
            Return _autoReconnect
        End Get
        Set(ByVal Value As Boolean)
            _autoReconnect = Value
        End Set
    End Property
    <XmlElement("autoRedial")> _
    Public Property AutoRedial() As Boolean
        Get
            Return _autoRedial
        End Get
        Set(ByVal Value As Boolean)
            _autoRedial = Value
        End Set
    End Property

    <XmlElement("TSGatewayEnabled")> _
    Public Property TSGatewayEnabled() As Boolean
        Get
            Return _TSGatewayEnabled
        End Get
        Set(ByVal Value As Boolean)
            _TSGatewayEnabled = Value
        End Set
    End Property
    <XmlElement("TSGatewayAutoDetect")> _
    Public Property TSGatewayAutoDetect() As Boolean
        Get
            Return _TSGatewayAutoDetect
        End Get
        Set(ByVal Value As Boolean)
            _TSGatewayAutoDetect = Value
        End Set
    End Property
    <XmlElement("TSGatewayServer")> _
    Public Property TSGatewayServer() As String
        Get
            Return _TSGatewayServer
        End Get
        Set(ByVal Value As String)
            If Value IsNot Nothing Then
                _TSGatewayServer = Value.Trim
            Else
                _TSGatewayServer = Nothing
            End If
        End Set
    End Property
    <XmlElement("TSGatewayBypassForLocal")> _
    Public Property TSGatewayBypassForLocal() As Boolean
        Get
            Return _TSGatewayBypassForLocal
        End Get
        Set(ByVal Value As Boolean)
            _TSGatewayBypassForLocal = Value
        End Set
    End Property
    <XmlElement("TSGatewayLogonAuthMethod")> _
    Public Property TSGatewayLogonAuthMethod() As Enums.TSGatewayLogonMethod
        Get
            Return _TSGatewayLogonAuthMethod
        End Get
        Set(ByVal Value As Enums.TSGatewayLogonMethod)
            _TSGatewayLogonAuthMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain string assigned as is. The field default is "*".
    ''' </summary>
    <XmlElement("resourceDrivesList")> _
    Public Property ResourceDrivesList() As String
        Get
            Return _resourceDrivesList
        End Get
        Set(ByVal Value As String)
            _resourceDrivesList = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the profile's own list, which the XML reader fills.
    ''' </summary>
    <XmlElement("resourceDevicesList")> _
    Public Property ResourceDevicesList() As Specialized.StringCollection
        Get
            Return Me._resourceDevicesList
        End Get
        Set(ByVal Value As Specialized.StringCollection)
            ' Copies the elements into a new collection instead of keeping the caller's reference,
            ' so later changes to the argument do not reach the profile.
            If Value IsNot Nothing Then
                Me._resourceDevicesList = New Specialized.StringCollection
                Dim s As String
                For Each s In Value
                    Me._resourceDevicesList.Add(s)
                Next
            Else
                Me._resourceDevicesList = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same copying rule as the ResourceDevicesList setter: Nothing in gives Nothing out, otherwise
    ''' a new collection with the same strings.
    ''' </summary>
    Private Shared Function CopyResourceDevicesList(ByVal src As System.Collections.Specialized.StringCollection) As Specialized.StringCollection
        If src Is Nothing Then
            Return Nothing
        End If
        Dim Value As New Specialized.StringCollection
        Dim s As String
        For Each s In src
            Value.Add(s)
        Next
        Return Value
    End Function
    <XmlElement("disableCompression")> _
    Public Property DisableCompression() As Boolean
        Get
            Return _disableCompression
        End Get
        Set(ByVal Value As Boolean)
            Me._disableCompression = Value
        End Set
    End Property
    <XmlElement("networkLevelAuthentication")> _
    Public Property NetworkLevelAuthentication() As Boolean
        Get
            Return _networkLevelAuthentication
        End Get
        Set(ByVal Value As Boolean)
            Me._networkLevelAuthentication = Value
        End Set
    End Property

    <XmlElement("TSGatewayUsername")> _
    Public Property TSGatewayUsername() As String
        Get
            Return _TSGatewayUsername
        End Get
        Set(ByVal Value As String)
            _TSGatewayUsername = Value
        End Set
    End Property
    ''' <summary>
    ''' Same write-only pattern as Password: XML gets "" here, and the secret is kept in
    ''' TSGatewayEncryptedPassword.
    ''' </summary>
    <XmlElement("TSGatewayPassword")> _
    Public Overridable Property TSGatewayPassword() As String
        Get
            'Create a dummy return value. We want to have a property Password, and an assignment operator,
            'but because we don't want to encourage the storage of text passwords, we don't want to support
            'getting them from memory. Hence, we may always return "".
            Return ""
        End Get
        Set(ByVal Value As String)
            'If necessary, encrypt the new value and store the encrypted version in _TSGatewayPassword
            If Not (Value = "") Then
                ' "" and Nothing are skipped, so clearing needs SetTSGatewayPassword("").
                SetTSGatewayPassword(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds the protected gateway bytes as is. Serialized as base64 and restored without
    ''' decryption.
    ''' </summary>
    <XmlElement("TSGatewayEncryptedPassword")> Public Overridable Property TSGatewayEncryptedPassword() As Byte()
        Get
            Return _TSGatewayPassword
        End Get
        Set(ByVal Value As Byte())
            _TSGatewayPassword = Value
        End Set
    End Property
    <XmlElement("TSGatewayDomain")> _
    Public Property TSGatewayDomain() As String
        Get
            Return _TSGatewayDomain
        End Get
        Set(ByVal Value As String)
            _TSGatewayDomain = Value
        End Set
    End Property

    Public Overridable Sub SetTSGatewayPassword(ByVal pw As String)
        If Not (pw = "") Then
            ' Same protection as SetPassword: current-user scope with key.Key as entropy.
            _TSGatewayPassword = ProtectedData.Protect(ProtectedPasswordKey.ConvertStringToByteArray(pw), key.Key, DataProtectionScope.CurrentUser)
        Else
            _TSGatewayPassword = Nothing
        End If
    End Sub
    Public Overridable Function GetDecryptedTSGatewayPassword() As String
        'Returns the decrypted TSGatewayPassword for this property set.
        Dim returnstring As String
        Try
            If _TSGatewayPassword IsNot Nothing Then
                ' Any exception, such as a different user or different entropy, falls through to
                ' "", the same result as having no gateway password.
                returnstring = ProtectedPasswordKey.ConvertByteArrayToString(ProtectedData.Unprotect(_TSGatewayPassword, key.Key, DataProtectionScope.CurrentUser))
            Else
                returnstring = ""
            End If
        Catch ex As System.Exception
            returnstring = ""
        End Try
        Return returnstring
    End Function


    ''' <summary>
    ''' Not serialized. The value is held in an Object field, and CBool turns the boxed Boolean back
    ''' into a Boolean.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PasswordMask() As Boolean
        Get
            Return CBool(_passwordMask)
        End Get
        Set(ByVal Value As Boolean)
            Me._passwordMask = Value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property TSGatewayPasswordMask() As Boolean
        Get
            Return CBool(_TSGatewayPasswordMask)
        End Get
        Set(ByVal Value As Boolean)
            Me._TSGatewayPasswordMask = Value
        End Set
    End Property
    <XmlElement("ScaleDesktopToFit")> _
    Public Property ScaleDesktopToFit() As Boolean
        Get
            Return _scaleDesktopToFit
        End Get
        Set(ByVal Value As Boolean)
            _scaleDesktopToFit = Value
        End Set
    End Property
#Region "private vars"
    ''' <summary>
    ''' 3389 is the standard Remote Desktop port.
    ''' </summary>
    Private _RDPPort As Integer = 3389
    Private _connectToConsole As Boolean = False
    ''' <summary>
    ''' Strings default to "" rather than Nothing. The trimming setters can still store Nothing
    ''' later.
    ''' </summary>
    Private _serverName As String = ""
    Private _favoriteName As String = ""
    Private _favoriteFolderPath As String = ""
    Private _userName As String = ""
    Private _password As Byte() = Nothing
    Private _domainName As String = ""
    Private _desktopWidth As Integer = 0
    Private _desktopHeight As Integer = 0
    Private _desktopDisplayMode As Enums.DisplayMode = Enums.DisplayMode.FitAppWindow
    Private _hideStatusBar As Boolean = False
    Private _bitDepth As Enums.RDPColorDepth = Enums.RDPColorDepth.SixteenBit
    Private _audioRedirectionMode As Enums.RDPAudioRedirection = Enums.RDPAudioRedirection.DisableSound
    Private _keyboardHookMode As Enums.RDPKeyboardHookMode = Enums.RDPKeyboardHookMode.OnlyLocal
    Private _resourceDrives As Boolean = False
    Private _resourcePrinters As Boolean = False
    Private _resourceSerialPorts As Boolean = False
    Private _resourceSmartCards As Boolean = False
    Private _resourceDevices As Boolean = False
    Private _resourceClipboard As Boolean = True
    Private _resourceDrivesList As String = "*"
    ''' <summary>
    ''' Starts as an empty collection, so a new profile's ResourceDevicesList getter returns a list
    ''' that XML reading can fill.
    ''' </summary>
    Private _resourceDevicesList As Specialized.StringCollection = New Specialized.StringCollection
    Private _disableCompression As Boolean = False
    Private _displayDesktopBackground As Boolean = False
    Private _displayContentsWhileDragging As Boolean = False
    Private _displayMenuWindowAnimations As Boolean = False
    Private _displayThemes As Boolean = False
    Private _displayCursorShadows As Boolean = True
    Private _displayCursorBlinking As Boolean = True
    Private _displayDesktopComposition As Boolean = False
    Private _displayFontSmoothing As Boolean = False
    Private _cacheBitmaps As Boolean = True
    Private _authenticationLevel As Enums.RDPAuthLevel = Enums.RDPAuthLevel.Attempt
    Private _startProgramAfterLogon As Boolean = False
    Private _startProgramPath As String = ""
    Private _startProgramWorkingFolder As String = ""
    Private _autoReconnect As Boolean = True
    Private _autoRedial As Boolean = False

    Private _TSGatewayEnabled As Boolean = False
    Private _TSGatewayAutoDetect As Boolean = True
    Private _TSGatewayServer As String = ""
    Private _TSGatewayBypassForLocal As Boolean = True
    Private _TSGatewayLogonAuthMethod As Enums.TSGatewayLogonMethod = Enums.TSGatewayLogonMethod.SelectLater
    Private _networkLevelAuthentication As Boolean = False
    Private _TSGatewayUsername As String = ""
    Private _TSGatewayPassword As Byte() = Nothing
    Private _TSGatewayDomain As String = ""

    Private _scaleDesktopToFit As Boolean = False
    ''' <summary>
    ''' Declared As Object but only ever assigned Booleans. The property getter unboxes it with
    ''' CBool.
    ''' </summary>
    Private _passwordMask As Object = False
    ''' <summary>
    ''' Auto favorite naming starts on, and FavoriteName reads ServerName until a non-blank name is
    ''' set.
    ''' </summary>
    Private _autoFavoriteName As Boolean = True
    Private _TSGatewayPasswordMask As Object = False
#End Region
End Class
