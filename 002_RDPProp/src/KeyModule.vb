''' <summary>
''' Holds one shared ProtectedPasswordKey, whose constructor loads the stored key or creates it.
''' </summary>
Module KeyModule
    Public key As New ProtectedPasswordKey
End Module
