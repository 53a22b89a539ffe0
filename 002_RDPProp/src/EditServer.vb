' Declares an empty EditServer class that imports the registry namespace.
Imports Microsoft.Win32

Public Class EditServer


End Class
