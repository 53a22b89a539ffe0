Imports RDPProp

''' <summary>
''' Carries a favorite to launch and where the host should open it (Click_LaunchFavorite,
''' Click_ContextMenuOpened of ToolStripMenuItem_Favorite).
''' </summary>
Public Class EventArgsLaunchFavorite
    Inherits System.EventArgs

    ''' <summary>
    ''' Values run from 0 (Default) to 7 (Detached). EventArgsLaunchFolder.RDPOpenWhere starts at 2,
    ''' so its members share these numbers; NewPaneBelow, for example, is 6 in both.
    ''' </summary>
    Public Enum RDPOpenWhere
        [Default]
        ActiveTab
        NewTabInActivePane
        NewPaneToTheRight
        NewPaneToTheLeft
        NewPaneAbove
        NewPaneBelow
        Detached
    End Enum

    Private _favoriteProperties As RDPConnectionProperties
    Private _openWhere As RDPOpenWhere
    Private _fromKeyboard As Boolean

    ''' <summary>
    ''' The three values are set only here and exposed read-only, so handlers cannot change them
    ''' while the event is being raised.
    ''' </summary>
    Public Sub New(ByVal favoriteProperties As RDPConnectionProperties, ByVal openWhere As RDPOpenWhere, ByVal fromKeyboard As Boolean)
        _favoriteProperties = favoriteProperties
        _openWhere = openWhere
        _fromKeyboard = fromKeyboard
    End Sub

    Public ReadOnly Property FavoriteProperties() As RDPConnectionProperties
        Get
            Return _favoriteProperties
        End Get
    End Property

    Public ReadOnly Property OpenWhere() As RDPOpenWhere
        Get
            Return _openWhere
        End Get
    End Property

    Public ReadOnly Property FromKeyboard() As Boolean
        Get
            Return _fromKeyboard
        End Get
    End Property
End Class
