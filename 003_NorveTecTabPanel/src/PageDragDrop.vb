' Carries a page being dragged together with the page group that owned it when the drag started,
' both set once in the constructor and then read only.
#Region "Support class for messaging"
Public Class PageDragDrop
    Private _PageDragging As Page, _OldPageGroupOwner As PageGroup

    Public ReadOnly Property PageDragging() As Page
        Get
            Return _PageDragging
        End Get
    End Property

    Public ReadOnly Property OldPageGroupOwner() As PageGroup
        Get
            Return _OldPageGroupOwner
        End Get
    End Property

    Public Sub New(ByVal p As Page, ByVal pg As PageGroup)
        _PageDragging = p
        _OldPageGroupOwner = pg
    End Sub
End Class
#End Region
