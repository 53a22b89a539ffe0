''' <summary>
''' Carries a favorite folder whose immediate children the host should open, and where
''' (Click_LaunchFolder, Click_ContextMenuOpened of ToolStripMenuItem_Folder).
''' </summary>
Public Class EventArgsLaunchFolder
    Inherits System.EventArgs

    ''' <summary>
    ''' The placements a folder offers, with the same values as EventArgsLaunchFavorite.RDPOpenWhere.
    ''' </summary>
    Public Enum RDPOpenWhere
        NewTabInActivePane = 2
        NewPaneToTheRight
        NewPaneToTheLeft
        NewPaneAbove
        NewPaneBelow
    End Enum

    Private _encodedFolderPath As String
    Private _openWhere As RDPOpenWhere
    Private _fromKeyboard As Boolean

    Public Sub New(ByVal encodedFolderPath As String, ByVal openWhere As RDPOpenWhere, ByVal fromKeyboard As Boolean)
        _encodedFolderPath = encodedFolderPath
        _openWhere = openWhere
        _fromKeyboard = fromKeyboard
    End Sub

    Public ReadOnly Property EncodedFolderPath() As String
        Get
            Return _encodedFolderPath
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
