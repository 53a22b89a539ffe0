''' <summary>
''' Event data holding one Boolean answer, MayIStealFocusAfterConnecting. It starts as False in the
''' constructor, so the answer stays no unless someone sets the property to True.
''' </summary>
Public Class RDPControlEventArgs_MayIStealFocusAfterConnecting

    Inherits System.EventArgs

    'private member
    Private _mayIStealFocusAfterConnecting As Boolean

    Public Sub New()
        _mayIStealFocusAfterConnecting = False

    End Sub

    Public Property MayIStealFocusAfterConnecting() As Boolean
        Get
            Return _mayIStealFocusAfterConnecting
        End Get
        Set(ByVal newValue As Boolean)
            _mayIStealFocusAfterConnecting = newValue
        End Set
    End Property

End Class
