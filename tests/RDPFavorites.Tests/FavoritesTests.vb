Imports System.Xml.Serialization
Imports RDPProp

Public Class FavoritesTests
    ''' <summary>
    ''' Serializes to an in-memory XML string and reads it back, giving a new object graph shaped
    ''' like one loaded from a file.
    ''' </summary>
    Private Shared Function RoundTrip(Of T)(ByVal value As T) As T
        Dim xs As New XmlSerializer(GetType(T))
        Dim w As New IO.StringWriter
        xs.Serialize(w, value)
        Return CType(xs.Deserialize(New IO.StringReader(w.ToString())), T)
    End Function

    <Fact>
    Public Sub F1_ListAddsRemovesFindsSortsAndSavesWithOrWithoutPasswords()
        Dim favs As New Favorites
        Dim beta = Fav("Beta", "beta.lan", "pwB", "ROOT")
        Dim alpha = Fav("Alpha", "alpha.lan", "pwA", "ROOT")
        Dim gone = Fav("Gone", "gone.lan", "", "ROOT")
        favs.Add(beta)
        favs.Add(gone)
        favs.Add(alpha)
        favs.Remove(gone)
        ' FavoritesList keeps insertion order, so once Gone is removed the list is Beta, Alpha and
        ' Alpha sits at index 1; a removed item gives -1.
        Assert.Equal(1, favs.IndexOf(alpha))
        Assert.Equal(-1, favs.IndexOf(gone))
        Assert.Equal({"Alpha", "Beta"}, favs.SortedFavoritesList.Cast(Of RDPConnectionProperties).Select(Function(p) p.FavoriteName))

        favs.SavePasswords = True
        Dim back As Favorites = RoundTrip(favs)
        Assert.Equal({"beta.lan", "alpha.lan"}, back.FavoritesList.Cast(Of RDPConnectionProperties).Select(Function(p) p.ServerName))
        ' With SavePasswords on, the protected password survives the round trip; with it off, the
        ' reloaded favorite has an empty password.
        Assert.Equal("pwB", back.Item(0).GetDecryptedPassword())

        favs.SavePasswords = False
        Assert.Equal("", RoundTrip(favs).Item(0).GetDecryptedPassword())
    End Sub

    <Fact>
    Public Sub F2_FolderTreeEditsFindsPathsAndRestoresParentsAfterLoading()
        Dim root As New FavoritesFolder("ROOT", Nothing)
        root.AddChild("Work")
        Dim home As New FavoritesFolder("Home", Nothing)
        home.AddChild("Leaf")
        root.AddChild(home)
        ' Children are kept sorted by name, so Home sits at index 0 although Work was added first.
        Assert.Equal({"ROOT", "Home", "Leaf"}, root.Child(0).Child(0).PathArray())
        ' A name that differs only in case from an existing child is refused with -1.
        Assert.Equal(-1, root.AddChild("WORK"))
        Dim work As FavoritesFolder = root.Child(1)
        ' AddChild returns the new child's index, which is used here to rename it.
        work.Child(work.AddChild("Lab")).FolderName = "Lab2"
        root.RemoveChild(0)
        Assert.Equal({"ROOT", "Work", "Lab2"}, work.Child(0).PathArray())
        ' Path lookup ignores case; a path that names the removed Home folder gives Nothing.
        Assert.Same(work.Child(0), FavoritesFolder.GetFolderNodeFromPathArray({"root", "work", "LAB2"}, root))
        Assert.Same(root, FavoritesFolder.GetFolderNodeFromPathArray({"ROOT"}, root))
        Assert.Null(FavoritesFolder.GetFolderNodeFromPathArray({"ROOT", "Home"}, root))

        Dim loaded As FavoritesFolder = RoundTrip(root)
        ' PathArray needs the parent links that RestoreParents sets again on the loaded tree.
        FavoritesFolder.RestoreParents(loaded)
        Assert.Equal({"ROOT", "Work", "Lab2"}, loaded.Child(0).Child(0).PathArray())
    End Sub
End Class
