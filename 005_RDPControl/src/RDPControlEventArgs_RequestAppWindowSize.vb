Partial Public Class RDPControlEventArgs_RequestAppWindowSize
    Inherits EventArgs

    ''' <summary>
    ''' Runs the parameterless constructor first, then stores the requested size.
    ''' </summary>
    Sub New(ByVal newAppWindowSize As Size)
        Me.New()
        _appWindowSize = newAppWindowSize
    End Sub

    Private _appWindowSize As Size
    ''' <summary>
    ''' Settable so a handler can answer the request by writing the size back into this object.
    ''' </summary>
    Public Property AppWindowSize() As Size
        Get
            Return _appWindowSize
        End Get
        Set(ByVal Value As Size)
            _appWindowSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Size.Empty (0, 0) unless a handler sets it.
    ''' </summary>
    Private _outerTabPanelSize As Size
    ''' <summary>
    ''' This property does not work because the tabs actually affect the AppWindowSize and
    ''' the outer tab panel is not consulted at all... it just tells the trees what size to
    ''' be that the right and bottom outer tabs.  So if the size pencils in at the default
    ''' width of 234 (commonly used default width) the tabs and trees at the bottom resize down
    ''' to fit and the outertab panel shrinks to fit... it does not take the AppWindowSize and
    ''' conform to it... it actually does the reverse.
    ''' </summary>
    Public Property OuterTabPanelSize() As Size
        Get
            Return _outerTabPanelSize
        End Get
        Set(ByVal Value As Size)
            _outerTabPanelSize = Value
        End Set
    End Property

End Class
