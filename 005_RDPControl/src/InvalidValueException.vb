Imports awlwlib
''' <summary>
''' Class InvalidValueException
''' This exception will be thrown if an invalid value is assigned to an property of the RDP session control
''' </summary>
Class InvalidValueException
    Inherits Exception
    Public Sub New()
        MyBase.New("RDPControl: Invalid value assigned - please see http://project-docs.example for valid value ranges")
        awlwlib.careful_sleep(300)
        ' This sound plays whenever an instance is constructed, even if it is never thrown.
        My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)
    End Sub

    ''' <summary>
    ''' Str() puts a leading space before non-negative numbers, so a redial delay of 5 shows as
    ''' "Redial Delay:  5".
    ''' </summary>
    Public Sub New(ByVal redialDelay As Integer, ByVal tryToRedial As Integer)
        MyBase.New("RDPControl: Invalid values assigned: " & vbNewLine & "Redial Delay: " & Str(redialDelay) & " Try to Redial: " & Str(tryToRedial) & vbNewLine & "Please see http://project-docs.example for valid value ranges")
        awlwlib.careful_sleep(300)
        My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)
    End Sub
End Class
