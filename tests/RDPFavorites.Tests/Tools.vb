Imports System.Reflection
Imports RDPProp

''' <summary>
''' Reaches the forms' parts and makes the favorites the tests use.
''' </summary>
Friend Module Tools
    Private Const AnyMember As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>A designer member of obj that is not public, such as a dialog or a timer.</summary>
    Friend Function Part(ByVal obj As Object, ByVal name As String) As Object
        Return obj.GetType.GetProperty(name, AnyMember).GetValue(obj)
    End Function

    ''' <summary>Runs a private method of obj, as its event handler or its form would.</summary>
    Friend Function Run(ByVal obj As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return obj.GetType.GetMethod(name, AnyMember).Invoke(obj, args)
    End Function

    Friend Sub Click(ByVal f As Form, ByVal name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    Friend Sub SetText(ByVal f As Form, ByVal name As String, ByVal text As String)
        f.Controls.Find(name, True)(0).Text = text
    End Sub

    Friend Function Fav(ByVal name As String, ByVal server As String, ByVal pw As String, ParamArray folder() As String) As RDPConnectionProperties
        Dim p As New RDPConnectionProperties
        p.ServerName = server
        p.FavoriteName = name
        p.SetFavoriteFolderPathArray(folder)
        p.SetPassword(pw)
        Return p
    End Function

    ''' <summary>Five favorites; the two named Twin share their folder.</summary>
    Friend Function Sample() As Favorites
        Return New Favorites(New RDPConnectionProperties() {
            Fav("Beta", "beta.lan", "pwB", "ROOT", "Work"), Fav("Alpha", "alpha.lan", "pwA", "ROOT"),
            Fav("Gamma", "gamma.lan", "", "ROOT", "Work", "Lab"),
            Fav("Twin", "twin1.lan", "t1", "ROOT", "Work"), Fav("Twin", "twin2.lan", "t2", "ROOT", "Work")})
    End Function

    Friend Function TempFile(ByVal name As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "RDPFavorites.Tests")
        IO.Directory.CreateDirectory(dir)
        Return IO.Path.Combine(dir, name)
    End Function

    Friend Function Servers(ByVal favs As Favorites) As String()
        Return favs.FavoritesList.Cast(Of RDPConnectionProperties).Select(Function(p) p.ServerName).OrderBy(Function(s) s).ToArray()
    End Function
End Module
