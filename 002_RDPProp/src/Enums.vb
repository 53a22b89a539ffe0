Public Class Enums
    ''' <summary>
    ''' 2 * 60 gives 120.
    ''' </summary>
    Public Const DISCONNECT_TIMEOUT As Integer = 2 * 60

    Public Enum DisplayMode
        Custom = 0
        RDPAutomatic = 1
        FitAppWindow = 2
        ' A profile used as a mask (SetValuesToNullForMasking) holds 0 for "not specified".
        DisplayNotSpecified = 0
    End Enum

    ''' <summary>
    ''' Each value equals its bit depth, for example 24 for TwentyFourBit, so the number can be used
    ''' directly as bits per pixel.
    ''' </summary>
    Public Enum RDPColorDepth
        EightBit = 8
        FifteenBit = 15
        SixteenBit = 16
        TwentyFourBit = 24
        ThirtyTwoBit = 32
        ColorDepthNotSpecified = 0
    End Enum

    ''' <summary>
    ''' These values follow declaration order from 0, so reordering members changes their numbers.
    ''' </summary>
    Public Enum RDPAudioRedirection
        RedirectToClient
        PlayAtRemote
        DisableSound
        AudioRedirectionNotSpecified = 0
    End Enum

    Public Enum RDPKeyboardHookMode
        OnlyLocal
        AlwaysRemote
        Remote_FullScreenOnly
        HookModeNotSpecified = 0
    End Enum

    Public Enum RDPAuthLevel
        None = 0
        [Require] = 1
        Attempt = 2
        RDPAuthNotSpecified = 0
    End Enum

    Public Enum TSGatewayLogonMethod
        SelectLater = 0
        NTLM = 1
        SmartCard = 2
        TSGatewayLogonNotSpecified = 0
    End Enum

    ''' <summary>
    ''' There is no 1; each value matches the number in its name.
    ''' </summary>
    Public Enum RDPVersionType
        NotAvailable = 0
        AX2 = 2
        AX3 = 3
        AX4 = 4
        AX5 = 5
        AX6 = 6
        ''' <summary>A client newer than AX6 (6.1), which describes its own disconnect reasons.</summary>
        RDP_6_1 = 7
        ''' <summary>No client (the property editor): no version test holds anything back.</summary>
        RDPVersionNotSpecified = Integer.MaxValue
    End Enum

    Public Enum RDPConnectionState
        Disconnected
        Connecting
        Connected
    End Enum

End Class
