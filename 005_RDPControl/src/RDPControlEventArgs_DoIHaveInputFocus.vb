''' <summary>
''' A handler answers by setting DoIHaveInputFocus. It starts False, so a request that no handler
''' answers reads as False.
''' </summary>
Public Class RDPControlEventArgs_DoIHaveInputFocus
    Inherits EventArgs

    Private _doIHaveInputFocus As Boolean = False
    Public Property DoIHaveInputFocus() As Boolean
        Get
            Return _doIHaveInputFocus
        End Get
        Set(ByVal Value As Boolean)
            _doIHaveInputFocus = Value
        End Set
    End Property

End Class
