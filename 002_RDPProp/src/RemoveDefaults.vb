''' <summary>
''' Declares the RemoveDefaults class, which adds no members of its own.
''' </summary>
Public Class RemoveDefaults

End Class
