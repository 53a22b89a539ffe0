''' <summary>
''' Event data holding one version string, fixed at construction and exposed read-only.
''' </summary>
Public Class RDPControlEventArgs_SetRDPVersion
    Inherits EventArgs
    Private _version As String = ""
    Public Sub New(ByVal newVersion As String)
        ' Stored as given, so passing Nothing replaces the empty default.
        _version = newVersion
    End Sub
    Public ReadOnly Property Version() As String
        Get
            Return _version
        End Get
    End Property

End Class
