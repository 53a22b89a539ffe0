Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports NorveTec.TabPanel
Imports RDPFavorites
Imports RDPProp

''' <summary>The example host run as its user runs it; servers are TcpListeners on 127.0.0.1.</summary>
Public Class ExampleTests
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port. Lab reads that port back, so sessions
    ''' launched by the tests connect to a socket that is really listening.
    ''' </summary>
    Private ReadOnly Server As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' Each test instance gets a fresh folder, so saved favorites, MRU entries and captures from
    ''' one test never reach another. Dispose deletes the folder with its contents.
    ''' </summary>
    Private ReadOnly Data As String = Path.Combine(Path.GetTempPath(), "Example.Tests", Guid.NewGuid().ToString("N"))
    Private Form As MainForm

    ''' <summary>
    ''' The listener is started before any test body runs, so LocalEndpoint already carries the
    ''' assigned port when Lab reads it.
    ''' </summary>
    Public Sub New()
        Server.Start()
    End Sub

    ''' <summary>Starts the program on the test's data folder and shows its main window.</summary>
    Private Function Start() As MainForm
        ' The data folder is set before the window is built, so the form loads its state from this
        ' test's folder. The pump then lets the shown window finish its first layout and painting.
        MainForm.Start(Data)
        Form = New MainForm
        Form.Show()
        Pump(300)
        Return Form
    End Function

    ''' <summary>
    ''' A port of 0 means the fixture's listener. X3 passes the port of a listener it has already
    ''' stopped, to get a refused connection.
    ''' </summary>
    Private Function Lab(Optional port As Integer = 0) As RDPConnectionProperties
        Return New RDPConnectionProperties With {.FavoriteName = "Lab", .ServerName = "127.0.0.1", .RDPPort = If(port = 0, CType(Server.LocalEndpoint, IPEndPoint).Port, port)}
    End Function

    ''' <summary>
    ''' The menu items are non-public members of PageGroup. The item is fetched by reflection and
    ''' clicked in code, without opening its menu.
    ''' </summary>
    Private Shared Sub ClickMenu(g As PageGroup, name As String)
        CType(GetType(PageGroup).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>
    ''' Searches all nested controls and clicks the first button with that name. If none exists,
    ''' indexing throws and the test fails at that point.
    ''' </summary>
    Private Shared Sub Click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub X1_OneTabShowsTheConnectToFormAndThePanesWork()
        Dim f = Start()
        ' With a single tab and no session yet, the page's RDP control shows its connect-to
        ' prompt.
        Assert.True(f.Group.Pages.Single().RDPRef.Controls.Find("MultilabelConnectTo", True)(0).Visible)
        f.Group.NewTabAndPaneToTheRight()
        ' After the split, the root's second panel is itself a splitter, and its first panel holds
        ' the new pane.
        Dim second = DirectCast(DirectCast(f.Root.GetPanel2(), PageGroupSplitter).GetPanel1(), PageGroup).ActivePage
        ' Closing the new pane's only tab must fold the split back and dispose that page. The
        ' disposal may happen after the call returns, hence the wait.
        second.RDPRef.CallClose()
        Assert.False(f.Root.IsSplit)
        Assert.True(WaitFor(Function() second.IsDisposed))
        ' Twelve more tabs are more than the strip can show, which gives it room to scroll.
        For i As Integer = 1 To 12
            ClickMenu(f.Group, "NewTabToolStripMenuItem")
        Next
        ' x keeps the first tab's position before the wheel turns.
        Dim strip = f.Group.Controls.Find("PanelTabs", True)(0), x = f.Group.Pages(0).TabHitRectangle.X
        ' The pointer is placed over the strip because the wheel message built below carries no
        ' position (its lParam is zero).
        Cursor.Position = strip.PointToScreen(New Point(50, 10))
        ' &H20A is WM_MOUSEWHEEL. The wheel delta sits in the high word of wParam, so -120 << 16
        ' is one notch toward the user. A True result means the form handled the message as a
        ' strip scroll.
        Assert.True(DirectCast(f, IMessageFilter).PreFilterMessage(Message.Create(f.Handle, &H20A, New IntPtr(-120 << 16), IntPtr.Zero)))
        strip.Refresh()
        Assert.True(f.Group.Pages(0).TabHitRectangle.X > x)
        Dim detached = f.Group.ActivePage
        ' Detaching opens a second MainForm, which must own the tab that was active here.
        ClickMenu(f.Group, "DetachFloatToolStripMenuItem")
        Dim other = Application.OpenForms.OfType(Of MainForm).Single(Function(w) w IsNot f)
        Assert.Same(detached, other.Group.ActivePage)
        other.Close()
    End Sub

    <Fact>
    Public Sub X2_FavoritesExportImportAndOpenFromTheMenuConnected()
        ' The favorite points at the fixture's listener, so opening it later can connect.
        Dim f = Start(), p = Lab(), xml = Path.Combine(Data, "lab.xml")
        p.SetFavoriteFolderPathArray({"ROOT", "Work"})
        p.SetPassword("s3cret")
        ' The favorite is stored under the folder path ROOT/Work with a password, to check that
        ' both survive export and import.
        MainForm.AddFavorite(p)
        ' Export and Import first ask for the file; their own button is pressed once it is chosen.
        Using a1 = Answer("ExportFavorites", Sub(d) AddHandler d.Controls.Find("TextBoxExportFile", True)(0).TextChanged, Sub() Click(d, "ButtonExport")),
              a2 = Answer("ImportFavorites", Sub(d) AddHandler d.Shown, Sub() Click(d, "ButtonImport")),
              a3 = Answer("DialogForm", Sub(d)
                                            ' The file prompt's focused control takes the path and
                                            ' its accept button confirms it. The same answer
                                            ' serves both export and import.
                                            d.ActiveControl.Text = xml
                                            d.AcceptButton.PerformClick()
                                        End Sub),
              a4 = AnswerMessageBoxes(DialogResult.OK)
            ' Opening the drop-down builds its items; here item 1 exports and item 0 imports.
            f.FavoritesMenu.ShowDropDown()
            f.FavoritesMenu.DropDownItems(1).PerformClick()
            ' The export must have written the file before the import runs.
            Assert.True(File.Exists(xml))
            ' Switching to an empty data folder before importing means the only favorite
            ' afterwards is the imported one.
            MainForm.Start(Path.Combine(Data, "new"))
            f.FavoritesMenu.DropDownItems(0).PerformClick()
        End Using
        ' Starting on the same folder again reloads what the import saved, so the menu shows
        ' persisted data rather than what was only held in memory.
        MainForm.Start(Path.Combine(Data, "new"))
        f.FavoritesMenu.ShowDropDown()
        ' Single() fails unless exactly one folder holding exactly one favorite came back.
        Dim item = f.FavoritesMenu.DropDownItems.OfType(Of ToolStripMenuItem_Folder).Single().DropDownItems.OfType(Of ToolStripMenuItem_Favorite).Single()
        Assert.Equal("s3cret", item.FavoriteProperties.GetDecryptedPassword())
        item.PerformClick()
        ' Opening the favorite adds a second tab beside the initial one and connects it to the
        ' listener. The window title then follows the active session's favorite name.
        Assert.Equal(2, f.Group.Pages.Count)
        Assert.True(WaitFor(Function() f.Group.ActivePage.RDPRef.IsConnected))
        Assert.Equal("Lab", f.Text)
    End Sub

    <Fact>
    Public Sub X3_TheSessionsQuestionsAreAnswered()
        Dim f = Start()
        ' The status strip must be at least one text line tall.
        Assert.True(f.Status.Owner.Height >= f.Status.Font.Height)
        f.Launch(Lab(), EventArgsLaunchFavorite.RDPOpenWhere.ActiveTab)
        Dim s = f.Group.ActivePage.RDPRef
        Assert.True(WaitFor(Function() s.IsConnected))
        ' A launch puts the server name at the head of the MRU list.
        Assert.Equal("127.0.0.1", MainForm.MRU(0))

        s.CallSaveToFavorites()
        ' Restarting on the same folder reloads the store from disk. The single name proves the
        ' save was written, and written once.
        MainForm.Start(Data)
        Assert.Equal({"Lab"}, MainForm.Store.Favorites.FavoritesList.Cast(Of RDPConnectionProperties).Select(Function(x) x.FavoriteName))

        s.CallScreenCapture()
        ' The capture appears in the data folder after the call, so the test waits for it. Exactly
        ' one file must appear, sized like the session's client area.
        Assert.True(WaitFor(Function() Directory.GetFiles(Data, "capture-*.png").Length = 1))
        Using png As New Bitmap(Directory.GetFiles(Data, "capture-*.png")(0))
            Assert.Equal(s.ClientSize, png.Size)
        End Using

        ' Relaunching into the active tab reuses the same RDP control s.
        f.Launch(Lab(), EventArgsLaunchFavorite.RDPOpenWhere.ActiveTab)
        Assert.True(WaitFor(Function() s.IsConnected))
        s.CallDisconnect()
        Assert.True(WaitFor(Function() f.Text = "Lab (disconnected)"))
        ' Once the session's tab is closed, the title falls back to the new-connection text.
        f.Group.ActivePage.Close()
        Assert.Equal("New Connection", f.Text)
        ' Binding a listener and then stopping it yields a port nobody listens on. The launch
        ' fails and its error shows in the status text.
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        Dim port = CType(closed.LocalEndpoint, IPEndPoint).Port
        closed.Stop()
        f.Launch(Lab(port), EventArgsLaunchFavorite.RDPOpenWhere.ActiveTab)
        Assert.True(WaitFor(Function() f.Status.Text.StartsWith("Cannot connect to 127.0.0.1: ")))
        ' Opening a fresh tab also resets the title.
        ClickMenu(f.Group, "NewTabToolStripMenuItem")
        Assert.Equal("New Connection", f.Text)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the window comes first; then the listener stops and the data folder, with
        ' everything the test wrote, is removed.
        Form?.Close()
        Server.Stop()
        Directory.Delete(Data, True)
    End Sub
End Class
