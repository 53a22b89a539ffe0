''' <summary>
''' Stores one Boolean setting in a private field, exposed as a read/write property that defaults to
''' True.
''' </summary>
Public Class PageGroupOptions
    Private _useNewTabButtonOnLeft As Boolean = True

    Public Property UseNewTabButtonOnLeft() As Boolean
        Get
            Return _useNewTabButtonOnLeft
        End Get
        Set(ByVal Value As Boolean)
            _useNewTabButtonOnLeft = Value
        End Set
    End Property
End Class
