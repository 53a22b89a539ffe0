''' <summary>
''' Gives event handlers one exception, set once by the constructor and exposed read-only as
''' ImmediateException.
''' </summary>
Public Class RDPControlEventArgs_CannotInitializeRDP
    Inherits EventArgs

    Sub New(ByVal err As Exception)
        MyBase.New()
        _exc = err
    End Sub

    Private _exc As Exception
    Public ReadOnly Property ImmediateException() As Exception
        Get
            Return _exc
        End Get
    End Property

End Class
