''' <summary>
''' Declares the public ConnectTo class; this declaration adds no members or behaviour.
''' </summary>
Public Class ConnectTo

End Class
