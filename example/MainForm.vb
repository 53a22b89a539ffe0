Imports System.IO
Imports System.Xml.Serialization
Imports NorveTec.TabPanel
Imports RDPControl
Imports RDPFavorites
Imports RDPProp
Imports Place = RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere
Imports Session = RDPControl.RDPControl

''' <summary>
''' The example host: a window holding the tab panes (NorveTecTabPanel) whose tabs hold session
''' controls (RDPControl), with a Favorites menu (RDPFavorites). It answers what those libraries
''' ask of their host and does nothing more. A detached tab opens in another window of this kind.
''' Start: Example.exe [data folder]; the favorites file and the captures go in the data folder
''' (by default under the user's local application data).
''' </summary>
Public Class MainForm
    Inherits Form
    Implements IMessageFilter

    ''' <summary>
    ''' Set once by Start and shared by every window in the process. FavoritesPath and Capture build
    ''' their file paths from it, so Start must run before either is used.
    ''' </summary>
    Friend Shared DataFolder As String
    ''' <summary>
    ''' Shared by all windows. Start replaces this empty instance, and SaveFavorites writes whatever
    ''' it holds at that moment.
    ''' </summary>
    Friend Shared Store As New FavoritesFile
    ''' <summary>
    ''' One most-recent-first server list for every session in every window. Sessions receive a copy
    ''' of it, never this list itself.
    ''' </summary>
    Friend Shared ReadOnly MRU As New ArrayList

    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the splitter's tab and pane requests.
    ''' </summary>
    Friend WithEvents Root As New PageGroupSplitter(New PageGroupOptions) With {.Dock = DockStyle.Fill}
    Friend WithEvents FavoritesMenu As New ToolStripMenuItem("&Favorites")
    Friend ReadOnly Status As New ToolStripStatusLabel("Ready")
    ''' <summary>
    ''' _first is a page handed to the constructor (a detached tab), and OnLoad adds it instead of a
    ''' new one. _lastPage is read by Group. _pending carries a page made by Launch to
    ''' Root_RequestUnboundTab while a new pane is being created.
    ''' </summary>
    Private _first, _lastPage, _pending As Page

    <STAThread>
    Shared Sub Main(args As String())
        ' Start runs before Application.Run, so Store and DataFolder are ready before the first
        ' window loads. With no argument the folder is Example under local application data.
        Start(If(args.Length > 0, args(0), Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Example")))
        Application.Run(New MainForm)
    End Sub

    ''' <summary>Reads the favorites file of the data folder, if there is one yet.</summary>
    Friend Shared Sub Start(folder As String)
        DataFolder = folder
        ' CreateDirectory does nothing when the folder exists. It guarantees SaveFavorites and
        ' Capture have a place to write.
        Directory.CreateDirectory(folder)
        ' The store is reset so a later Start never keeps favorites from an earlier folder.
        Store = New FavoritesFile
        If File.Exists(FavoritesPath) Then
            Using r As New StreamReader(FavoritesPath)
                Store = CType(New XmlSerializer(GetType(FavoritesFile)).Deserialize(r), FavoritesFile)
            End Using
            ' This runs only after a file is loaded, before FolderOf walks the deserialized tree.
            FavoritesFolder.RestoreParents(Store.Folders)
        End If
        ' FolderOf gives each favorite with no folder path the default root path, and creates any
        ' folder it names that the saved tree lacks.
        For Each p As RDPConnectionProperties In Store.Favorites.FavoritesList
            FolderOf(p)
        Next
        ' This is set after loading, so any value read from the file is overridden on every start.
        Store.Favorites.SavePasswords = True
    End Sub

    Friend Shared ReadOnly Property FavoritesPath As String
        Get
            Return Path.Combine(DataFolder, "favorites.xml")
        End Get
    End Property

    Friend Shared Sub SaveFavorites()
        ' The whole file is rewritten on each save.
        Using w As New StreamWriter(FavoritesPath)
            Call New XmlSerializer(GetType(FavoritesFile)).Serialize(w, Store)
        End Using
    End Sub

    Public Sub New(Optional first As Page = Nothing)
        _first = first
        Size = New Size(1000, 720)
        Text = "Example"
        Dim menu As New MenuStrip, bar As New StatusStrip
        menu.Items.Add(FavoritesMenu)
        bar.Items.Add(Status)
        ' Root is added first, so it sits at the front of the z-order. Docking then places the bar
        ' and the menu before Fill takes the space left over.
        Controls.AddRange({Root, menu, bar})
        MainMenuStrip = menu
        ' Each window adds its own filter and removes it in OnFormClosed, so a closed window's
        ' splitter stops receiving wheel messages.
        Application.AddMessageFilter(Me)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Group.AddPage(If(_first, NewPage(Nothing)))
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        Application.RemoveMessageFilter(Me)
        MyBase.OnFormClosed(e)
    End Sub

    ''' <summary>Under Mono the wheel goes to the focused control; the panes hear of it here.</summary>
    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' &H20A is WM_MOUSEWHEEL. Its signed delta is the high word of wParam: shifting left 32
        ' and then arithmetically right 48 sign-extends bits 16 to 31. For example, wParam
        ' &HFF880000 gives -120. Returning True stops the message from being dispatched any
        ' further.
        Return m.Msg = &H20A AndAlso Root.InformMouseWheel(CInt((m.WParam.ToInt64() << 32) >> 48), Cursor.Position)
    End Function

    ''' <summary>The pane of the last tab used in this window, else the first pane.</summary>
    Friend ReadOnly Property Group As PageGroup
        Get
            ' The last tab is used only while it still has a pane and is still on this form. A tab
            ' that was moved to another window falls through to the first pane.
            If _lastPage IsNot Nothing AndAlso _lastPage.MyParentPageGroup IsNot Nothing AndAlso _lastPage.FindForm() Is Me Then Return _lastPage.MyParentPageGroup
            Dim o As Object = Root.GetPanel1()
            ' The loop descends through nested splitters by their first panel until it reaches a
            ' pane.
            Do While TypeOf o Is PageGroupSplitter
                o = DirectCast(o, PageGroupSplitter).GetPanel1()
            Loop
            Return DirectCast(o, PageGroup)
        End Get
    End Property

#Region "Tabs and panes"

    ''' <summary>A tab holding a new session control, filled from the profile when one is given.</summary>
    Private Function NewPage(p As RDPConnectionProperties) As Page
        Dim s As Session
        Try
            ' Any exception from creating the session control is shown to the user and Nothing is
            ' returned. Callers that add the page have to allow for Nothing.
            s = New Session
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Cannot start a session", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        Dim page As New Page
        s.Dock = DockStyle.Fill
        page.Controls.Add(s)
        ' RDPRef is how the window code reaches a tab's session.
        page.RDPRef = s
        AddHandler s.TitleBarChanged, AddressOf Session_TitleBarChanged
        AddHandler s.RequestTitleBarStyles, AddressOf Session_RequestTitleBarStyles
        AddHandler s.RequestMiscApplicationSettings, AddressOf Session_RequestMiscApplicationSettings
        ' Each session is given a snapshot, so whatever it does with the list leaves the shared
        ' one unchanged.
        AddHandler s.RequestCurrentMRUList, Sub(o, e) e.MRUList = New ArrayList(MRU)
        AddHandler s.AddToMRUServers, Sub(o, e)
                                          ' Removing before inserting moves an existing name to
                                          ' the front without duplicating it. For example, {a, b,
                                          ' c} plus b becomes {b, a, c}. The match is
                                          ' case-sensitive.
                                          MRU.Remove(e.ServerName)
                                          MRU.Insert(0, e.ServerName)
                                      End Sub
        ' The lambda captures s, and IsInputFocusOnThisSession reads the answer it sets.
        AddHandler s.DoIHaveInputFocus, Sub(o, e) e.DoIHaveInputFocus = s.ContainsFocus
        AddHandler s.SaveToFavoritesClicked, AddressOf Session_SaveToFavoritesClicked
        AddHandler s.ScreenCaptureClicked, AddressOf Session_ScreenCaptureClicked
        AddHandler s.ScreenRegionCaptureClicked, AddressOf Session_ScreenRegionCaptureClicked
        AddHandler s.BadConnection, Sub(o, e) Report(s, "Cannot connect to " & e.ServerName & ": " & e.ErrorReason)
        ' All handlers are attached before Reset, so any event raised while the profile is applied
        ' reaches them.
        s.Reset("", p)
        Return page
    End Function

    Private Sub Root_AddTabRequested(sender As Object, e As EventArgs) Handles Root.AddTabRequested
        _lastPage = DirectCast(sender, PageGroup).AddPage(NewPage(Nothing))
        If _lastPage IsNot Nothing Then Text = _lastPage.Name
    End Sub

    Private Sub Root_RequestUnboundTab(sender As Object, e As TabCloseDetachEventArgs) Handles Root.RequestUnboundTab
        ' During Launch the new-pane calls ask for their tab through this event. _pending hands
        ' them the favorite's page; otherwise an empty session is created.
        e.ThisPage = If(_pending, NewPage(Nothing))
    End Sub

    Private Sub Root_PageGroupSplitterIsEmpty(sender As Object, e As EventArgs) Handles Root.PageGroupSplitterIsEmpty
        _lastPage = Group.AddPage(NewPage(Nothing))
        If _lastPage IsNot Nothing Then Text = _lastPage.Name
    End Sub

    Private Sub Root_EnqueueTab(sender As Object, e As TabCloseDetachEventArgs) Handles Root.EnqueueTab
        Dim page = e.ThisPage
        ' Disposal is deferred, so the page is not disposed while the splitter is still inside the
        ' event that handed it over.
        BeginInvoke(Sub() page.Dispose())
    End Sub

    Private Sub Root_DetachTabRequested(sender As Object, e As TabCloseDetachEventArgs) Handles Root.DetachTabRequested
        Dim page = e.ThisPage
        If page Is Nothing Then
            page = NewPage(Nothing)
        Else
            ' The page is taken out of this window and marked open again, so the new window's
            ' OnLoad can add it as its first page.
            page.Close(False, False)
            page.UnClosePage()
        End If
        Call New MainForm(page).Show()
    End Sub

    Private Sub Root_PageReceivedFocus(sender As Object, e As EventArgs) Handles Root.PageReceivedFocus, Root.SetFocusToThisPage
        ' Both events land here, and a sender that is not a Page is ignored.
        If TypeOf sender IsNot Page Then Return
        _lastPage = DirectCast(sender, Page)
        Text = _lastPage.Name
    End Sub

    Private Sub Root_SetFocusToThisPage(sender As Object, e As EventArgs) Handles Root.SetFocusToThisPage
        ' This runs alongside Root_PageReceivedFocus for the same event. The null-conditional call
        ' skips tabs that have no session.
        DirectCast(sender, Page).RDPRef?.FocusToTerminalOrConnectionProperties()
    End Sub

#End Region

#Region "The session's questions"

    ''' <summary>The tab's caption follows the title (the Page does that); so does the window's.</summary>
    Private Shared Sub Session_TitleBarChanged(sender As Object, e As RDPControlEventArgs_TitleBarChanged)
        ' One shared handler serves every window. A window's caption changes only when the sender
        ' is the session of that window's last used tab.
        Dim f = TryCast(DirectCast(sender, Control).FindForm(), MainForm)
        If f IsNot Nothing AndAlso f._lastPage IsNot Nothing AndAlso f._lastPage.RDPRef Is sender Then f.Text = e.TitleBarText
    End Sub

    Private Shared Sub Session_RequestTitleBarStyles(sender As Object, e As RDPControlEventArgs_RequestTitleBarStyles)
        e.NewConnection = "New Connection"
        e.Connecting = "%D (connecting)"
        e.Connected = "%D"
        e.Disconnected = "%D (disconnected)"
        ' Each template is passed to TitleXlate.Parse together with this length.
        e.MaxLength = 40
    End Sub

    Private Shared Sub Session_RequestMiscApplicationSettings(sender As Object, e As RDPControlEventArgs_RequestMiscApplicationSettings)
        e.RedialDelay = 5
        e.RedialTimes = 3
        e.ReconnectionDelay = 5
        e.ReconnectionTimes = 10
        e.MayIStealFocusAfterConnecting = True
    End Sub

    Private Shared Sub Session_SaveToFavoritesClicked(sender As Object, e As RDPControlEventArgs_SaveToFavorites)
        Dim p As New RDPConnectionProperties(e.ConnectionProperties)
        p.SetPassword(e.Password)
        ' AddFavorite replaces any favorite of the same name in the same folder, and the whole
        ' file is then saved.
        AddFavorite(p)
        SaveFavorites()
        Report(DirectCast(sender, Control), "Saved to the favorites: " & p.FavoriteName)
    End Sub

    Private Shared Sub Session_ScreenCaptureClicked(sender As Object, e As EventArgs)
        Dim s = DirectCast(sender, Session), page = DirectCast(s.Parent, Page)
        ' The flag stays set until the delayed capture has saved its file and runs the done
        ' callback.
        page.PrepareForScreenShot = True
        Capture(s, s.RectangleToScreen(s.ClientRectangle), Sub() page.PrepareForScreenShot = False)
    End Sub

    ''' <summary>Shows the overlay; once a region is dragged on it, that region is saved.</summary>
    Private Shared Sub Session_ScreenRegionCaptureClicked(sender As Object, e As RDPControlEventArgs_RegionSelection)
        Dim s = DirectCast(sender, Session), region = e.RegionSelectionControl
        region.Dock = DockStyle.Fill
        region.Visible = True
        region.BringToFront()
        region.Focus()
        ' The region is read only after MouseUp has finished. A zero-width or zero-height
        ' selection, such as a plain click, returns early and leaves the overlay open for another
        ' drag.
        AddHandler region.MouseUp, Sub() region.BeginInvoke(Sub() ' the selection is set after MouseUp
                                                                If region.SelectionRectangle.Width = 0 OrElse region.SelectionRectangle.Height = 0 Then Return
                                                                ' The overlay is hidden before the capture so it
                                                                ' does not appear in the picture, and the done
                                                                ' callback closes it afterwards.
                                                                region.Visible = False
                                                                Capture(s, region.RectangleToScreen(region.SelectionRectangle), AddressOf region.Close)
                                                            End Sub)
    End Sub

    ''' <summary>
    ''' Saves what the screen shows in r as a PNG file in the data folder, a moment
    ''' later, once the menu or the overlay that asked has left the screen; then runs done.
    ''' </summary>
    Private Shared Sub Capture(s As Session, r As Rectangle, done As Action)
        ' The timer is disposed on its first tick, so the capture runs once, 250 ms later, on the
        ' UI thread.
        Dim wait As New Timer With {.Interval = 250}
        AddHandler wait.Tick, Sub()
                                  wait.Dispose()
                                  ' The millisecond part of the name keeps two captures taken
                                  ' within the same second from overwriting each other.
                                  Dim file = Path.Combine(DataFolder, "capture-" & Date.Now.ToString("yyyyMMdd-HHmmss-fff") & ".png")
                                  Using bmp As New Bitmap(r.Width, r.Height), g = Graphics.FromImage(bmp)
                                      g.CopyFromScreen(r.Location, Point.Empty, r.Size)
                                      bmp.Save(file, Imaging.ImageFormat.Png)
                                  End Using
                                  done()
                                  Report(s, "Capture saved: " & file)
                              End Sub
        wait.Start()
    End Sub

    Private Shared Sub Report(c As Control, text As String)
        Dim f = TryCast(c.FindForm(), MainForm)
        ' When the control is not on a MainForm, the message is dropped.
        If f IsNot Nothing Then f.Status.Text = text
    End Sub

#End Region

#Region "Favorites"

    ''' <summary>The folder of p in the tree, made when missing; p without one goes to the top.</summary>
    Private Shared Function FolderOf(p As RDPConnectionProperties) As FavoritesFolder
        If p.GetFavoriteFolderPathArray() Is Nothing Then p.SetFavoriteFolderPathArray(RDPConnectionProperties.GetDefaultRootPath())
        Dim folder = Store.Folders
        ' Skip(1) passes over the first path element, which stands for the ROOT folder held in
        ' Store.Folders. For example, {ROOT, Work, Lab} leads to ROOT, then Work, then Lab.
        For Each name As String In p.GetFavoriteFolderPathArray().Skip(1)
            folder.AddChild(name)
            ' Names are compared upper-cased, so "Work" and "WORK" reach the same folder.
            folder = folder.Children.Cast(Of FavoritesFolder).First(Function(c) c.FolderName.ToUpper() = name.ToUpper())
        Next
        Return folder
    End Function

    ''' <summary>The favorite of p's name in p's folder, if there is one.</summary>
    Private Shared Function Existing(p As RDPConnectionProperties) As RDPConnectionProperties
        ' A match needs the same name, ignoring case, and an equal encoded folder path. The result
        ' is Nothing when no favorite matches.
        Return Store.Favorites.FavoritesList.Cast(Of RDPConnectionProperties).FirstOrDefault(Function(f) String.Equals(f.FavoriteName, p.FavoriteName, StringComparison.OrdinalIgnoreCase) AndAlso RDPConnectionProperties.ArePathsEqual(f.EncodedFavoriteFolderPath, p.EncodedFavoriteFolderPath))
    End Function

    ''' <summary>Adds p to the favorites, in place of the one of the same name in its folder.</summary>
    Friend Shared Sub AddFavorite(p As RDPConnectionProperties)
        FolderOf(p)
        ' Removing before adding keeps at most one favorite per name in each folder.
        Store.Favorites.Remove(Existing(p))
        Store.Favorites.Add(p)
    End Sub

    ''' <summary>The menu is built anew from the saved favorites each time it opens.</summary>
    Private Sub FavoritesMenu_DropDownOpening(sender As Object, e As EventArgs) Handles FavoritesMenu.DropDownOpening
        Dim items = FavoritesMenu.DropDownItems
        items.Clear()
        items.Add("&Import...", Nothing, AddressOf Import)
        items.Add("&Export...", Nothing, AddressOf Export)
        items.Add(New ToolStripSeparator)
        ' This maps each folder to the item collection it fills. AddFolders registers the root
        ' against the top menu and each child against its own submenu.
        Dim menus As New Dictionary(Of FavoritesFolder, ToolStripItemCollection)
        AddFolders(Store.Folders, items, menus)
        For Each p As RDPConnectionProperties In Store.Favorites.SortedFavoritesList
            Dim item As New ToolStripMenuItem_Favorite(p)
            AddHandler item.Click_LaunchFavorite, Sub(o, a) Launch(a.FavoriteProperties, a.OpenWhere)
            menus(FolderOf(p)).Add(item)
        Next
    End Sub

    Private Sub AddFolders(folder As FavoritesFolder, items As ToolStripItemCollection, menus As Dictionary(Of FavoritesFolder, ToolStripItemCollection))
        menus(folder) = items
        For Each child As FavoritesFolder In folder.Children
            ' The encoded path of the child folder is what LaunchFolder later compares against
            ' each favorite's path.
            Dim item As New ToolStripMenuItem_Folder(RDPConnectionProperties.EncodePathArray(child.PathArray()), child.FolderName)
            AddHandler item.Click_LaunchFolder, AddressOf LaunchFolder
            items.Add(item)
            AddFolders(child, item.DropDownItems, menus)
        Next
    End Sub

    ''' <summary>Opens a favorite where asked (by default in a new tab of the active pane) and connects it.</summary>
    Friend Sub Launch(p As RDPConnectionProperties, at As Place)
        FavoritesMenu.HideDropDown()
        Dim g = Group, page = g.ActivePage
        ' A connected session in the active tab is suspended and resumed first. This clears its
        ' last target and brings the viewer back before the new profile is applied.
        If at = Place.ActiveTab AndAlso page?.RDPRef IsNot Nothing Then
            If page.RDPRef.IsConnected Then
                page.RDPRef.SuspendTimersAndRDPAndDisconnect()
                page.RDPRef.ResumeTimersAndRDP()
            End If
            page.RDPRef.Reset("", p)
        Else
            page = NewPage(p)
            If page Is Nothing Then Return
            ' _pending is set only while the placement call runs, so Root_RequestUnboundTab
            ' supplies this page rather than an empty one.
            _pending = page
            Select Case at
                Case Place.NewPaneToTheRight : g.NewTabAndPaneToTheRight()
                Case Place.NewPaneToTheLeft : g.NewTabAndPaneToTheLeft()
                Case Place.NewPaneAbove : g.NewTabAndPaneAbove()
                Case Place.NewPaneBelow : g.NewTabAndPaneBelow()
                ' A detached favorite becomes the first page of a new window.
                Case Place.Detached : Call New MainForm(page).Show()
                Case Else : g.AddPage(page)
            End Select
            _pending = Nothing
        End If
        ' Setting _lastPage makes Group return this tab's pane, which is where the later favorites
        ' of a folder launch land.
        _lastPage = page
        page.RDPRef.CallConnect()
    End Sub

    ''' <summary>Opens the favorites of a folder: the first where asked, the others beside it.</summary>
    Private Sub LaunchFolder(sender As Object, e As EventArgsLaunchFolder)
        Dim at = CType(CInt(e.OpenWhere), Place) ' both enumerations number the placements alike
        For Each p As RDPConnectionProperties In Store.Favorites.SortedFavoritesList
            If RDPConnectionProperties.ArePathsEqual(p.EncodedFavoriteFolderPath, e.EncodedFolderPath) Then
                Launch(p, at)
                ' Every favorite after the first opens as a new tab in the pane Group now returns,
                ' which is the pane of the tab just launched.
                at = Place.NewTabInActivePane
            End If
        Next
    End Sub

    ''' <summary>Imports favorites into their folders; one of the same name there stays or goes as the dialog says.</summary>
    Private Sub Import(sender As Object, e As EventArgs)
        Using d As New ImportFavorites
            ' The defaults come from the active tab's connect dialog. When there is no tab or no
            ' session, an empty properties object is used.
            AddHandler d.GetDefaultConnectionProperties, Sub(o, a) a.DefaultConnectionProperties = If(Group.ActivePage?.RDPRef?.GetPropertiesFromConnectToDialog(), New RDPConnectionProperties)
            ' Every import is directed to the default root folder.
            AddHandler d.SelectFavoriteFolder, Sub(o, a) a.EncodedFavoriteFolderPath = RDPConnectionProperties.EncodePathArray(RDPConnectionProperties.GetDefaultRootPath())
            If d.ShowDialog(Me) <> DialogResult.OK Then Return
            For Each p As RDPConnectionProperties In d.FavoritesToImport.FavoritesList
                FolderOf(p)
                ' Because of short-circuiting, the question is asked only when a favorite of that
                ' name already exists in the folder and the mode is AskEachTime.
                If Existing(p) Is Nothing OrElse d.OverwriteMode = ImportFavorites.FavoriteOverwriteMode.OverwriteOldFavorite OrElse
                    (d.OverwriteMode = ImportFavorites.FavoriteOverwriteMode.AskEachTime AndAlso
                     MessageBox.Show("Replace the favorite " & p.FavoriteName & "?", "Import Favorites", MessageBoxButtons.YesNo) = DialogResult.Yes) Then AddFavorite(p)
            Next
        End Using
        ' The file is saved after any accepted import. A cancelled dialog returns earlier, so
        ' nothing is saved.
        SaveFavorites()
    End Sub

    Private Sub Export(sender As Object, e As EventArgs)
        Using d As New ExportFavorites(Store.Favorites, True)
            d.ShowDialog(Me)
        End Using
    End Sub

#End Region

End Class

''' <summary>What the example saves: the favorites and their folder tree.</summary>
Public Class FavoritesFile
    ''' <summary>
    ''' These are public fields, so XmlSerializer writes and reads both of them.
    ''' </summary>
    Public Favorites As New Favorites
    ''' <summary>
    ''' This root folder stands for the first element of every folder path, which FolderOf skips.
    ''' </summary>
    Public Folders As New FavoritesFolder With {.FolderName = "ROOT"}
End Class
