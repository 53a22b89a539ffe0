''' <summary>
''' Collects an MRU list from a handler. The list starts empty rather than Nothing, and a handler
''' may fill or replace it.
''' </summary>
Public Class RDPControlEventArgs_RequestCurrentMRUList
    Inherits EventArgs

    Private _MRUList As New ArrayList
    Public Property MRUList() As ArrayList
        Get
            Return _MRUList
        End Get
        Set(ByVal value As ArrayList)
            _MRUList = value
        End Set
    End Property

End Class
