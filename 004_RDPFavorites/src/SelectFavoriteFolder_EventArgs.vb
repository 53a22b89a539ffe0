''' <summary>
''' Event data carrying an encoded favorite-folder path, which starts as "ROOT", and a Cancel flag,
''' which starts False; both are plain read-write values that handlers may change.
''' </summary>
Public Class SelectFavoriteFolder_EventArgs
    Inherits System.EventArgs

    Private _encodedFavoriteFolderPath As String = "ROOT"

    Public Property EncodedFavoriteFolderPath() As String
        Get
            Return Me._encodedFavoriteFolderPath
        End Get
        Set(ByVal Value As String)
            Me._encodedFavoriteFolderPath = Value
        End Set
    End Property

    Private _cancel As Boolean = False

    Public Property Cancel() As Boolean
        Get
            Return Me._cancel
        End Get
        Set(ByVal Value As Boolean)
            Me._cancel = Value
        End Set
    End Property

End Class
