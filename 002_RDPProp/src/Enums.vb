Public Class Enums
    ''' <summary>
    ''' 2 * 60 gives 120.
    ''' </summary>
    Public Const DISCONNECT_TIMEOUT As Integer = 2 * 60

    Public Enum DisplayMode
        Custom = 0
        RDPAutomatic = 1
        FitAppWindow = 2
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
    End Enum

    ''' <summary>
    ''' These values follow declaration order from 0, so reordering members changes their numbers.
    ''' </summary>
    Public Enum RDPAudioRedirection
        RedirectToClient
        PlayAtRemote
        DisableSound
    End Enum

    Public Enum RDPKeyboardHookMode
        OnlyLocal
        AlwaysRemote
        Remote_FullScreenOnly
    End Enum

    Public Enum RDPAuthLevel
        None = 0
        [Require] = 1
        Attempt = 2
    End Enum

    Public Enum TSGatewayLogonMethod
        SelectLater = 0
        NTLM = 1
        SmartCard = 2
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
    End Enum

    Public Enum RDPConnectionState
        Disconnected
        Connecting
        Connected
    End Enum

End Class
