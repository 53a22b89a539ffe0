Imports awlwlib
''' <summary>
''' Class NoParentException
''' This exception will be thrown if the RDP session control is created without a parent control
''' </summary>
Class NoParentException
    Inherits Exception

    Public Sub New()
        MyBase.New("RDPControl: Cannot creating instance without parent control -> You have to assign a control to the 'myParent' property of the control collection")
        ' Runs on construction; the Hand sound plays after this call returns, even if never
        ' thrown.
        awlwlib.careful_sleep(300)
        My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Hand)
    End Sub

End Class
