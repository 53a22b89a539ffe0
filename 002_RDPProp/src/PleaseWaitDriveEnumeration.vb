''' <summary>
''' Declares the type with no members or behavior in its body.
''' </summary>
Public Class PleaseWaitDriveEnumeration

End Class
