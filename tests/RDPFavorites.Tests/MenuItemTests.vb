''' <summary>
''' Checks the favorite and folder menu items: a plain click, or an entry of the item's own context
''' menu, raises the launch event with the placement chosen and the favorite or folder path the item
''' was made from. Each item's context menu is reached through its non-public
''' ContextMenuStripFavorite property, and its entries are clicked by designer name. The last test
''' shows a context menu and pumps messages to count how often its title entry paints.
''' </summary>
Public Class MenuItemTests
    Private Shared Function MenuOf(ByVal item As ToolStripMenuItem) As ContextMenuStrip
        Return CType(Part(item, "ContextMenuStripFavorite"), ContextMenuStrip)
    End Function

    <Fact>
    Public Sub F3_FavoriteItemRaisesLaunchWithThePlacementChosen()
        Dim prop = Fav("Beta", "beta.lan", "", "ROOT")
        Dim item As New ToolStripMenuItem_Favorite(prop)
        Dim got As New List(Of EventArgsLaunchFavorite)
        AddHandler item.Click_LaunchFavorite, Sub(s, e) got.Add(e)
        ' A plain click gives the Default placement; the two context-menu entries give
        ' NewPaneBelow and Detached.
        item.PerformClick()
        MenuOf(item).Items("OpenInNewTabPaneBelowToolStripMenuItem").PerformClick()
        MenuOf(item).Items("OpenInADetachedFloatingWindowToolStripMenuItem").PerformClick()
        Assert.Equal({"Default", "NewPaneBelow", "Detached"}, got.Select(Function(e) e.OpenWhere.ToString()))
        Assert.All(got, Sub(e) Assert.Same(prop, e.FavoriteProperties))
    End Sub

    <Fact>
    Public Sub F4_FolderItemRaisesLaunchFolderWithThePlacementChosen()
        Dim item As New ToolStripMenuItem_Folder("ROOT\Work", "Work")
        Dim got As EventArgsLaunchFolder = Nothing
        AddHandler item.Click_LaunchFolder, Sub(s, e) got = e
        MenuOf(item).Items("OpenInNewTabPaneToTheRightToolStripMenuItem").PerformClick()
        Assert.Equal(EventArgsLaunchFolder.RDPOpenWhere.NewPaneToTheRight, got.OpenWhere)
        Assert.Equal("ROOT\Work", got.EncodedFolderPath)
        ' Renaming the folder updates the title entry of its context menu.
        item.FolderName = "Lab"
        Assert.Equal("Folder: Lab", MenuOf(item).Items("LabelToolStripMenuItem").Text)
    End Sub

    <Fact>
    Public Sub ContextMenuTitlePaintsOnceAndStaysDisabled()
        Dim menu = MenuOf(New ToolStripMenuItem_Favorite(Fav("Beta", "beta.lan", "", "ROOT")))
        Dim title = menu.Items("LabelToolStripMenuItem")
        Dim paints As Integer = 0
        AddHandler title.Paint, Sub()
                                    paints += 1
                                    If paints = 50 Then menu.Hide() ' ends an endless repaint
                                End Sub
        menu.Show(New Point(40, 40))
        Pump(1000)
        menu.Close()
        ' The title may paint a few times while shown, but not repeatedly; the handler hides the
        ' menu at the 50th paint.
        Assert.InRange(paints, 1, 5)
        Assert.False(title.Enabled)
    End Sub
End Class
