''' <summary>
''' Passes a RegionSelection control to handlers. The property is writable, so a handler can replace
''' the control that the raising code reads back.
''' </summary>
Public Class RDPControlEventArgs_RegionSelection
    Inherits EventArgs

    Sub New(ByVal newRegionSelectionControl As RegionSelection)
        _reg = newRegionSelectionControl
    End Sub

    Private _reg As RegionSelection
    Public Property RegionSelectionControl() As RegionSelection
        Get
            Return _reg
        End Get
        Set(ByVal Value As RegionSelection)
            _reg = Value
        End Set
    End Property

End Class
