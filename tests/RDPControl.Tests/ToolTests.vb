''' <summary>The menus and status bar of a session: capture, rename, favorites, close, scale.</summary>
Public Class ToolTests

    ''' <summary>An item of the main menu, which the status bar's state item drops down.</summary>
    Private Shared Function MenuItem(ByVal h As Host, ByVal name As String) As ToolStripMenuItem
        ' The main menu is reached as the drop-down Menu of the status bar's left item keyed
        ' "Menu"; each entry is then fetched by its designer name and cast to a menu item.
        Dim bar = h.Find(Of NorveTec.LightweightControls.StatusBar)("StatusBarRDP")
        Return CType(bar.ItemsLeft("Menu").Menu.Items(name), ToolStripMenuItem)
    End Function

    <Fact>
    Public Sub C10_ScreenCaptureOnlyWhileConnected()
        Using h As New Host
            Dim captures As Integer = 0
            AddHandler h.Rdp.ScreenCaptureClicked, Sub(s, e) captures += 1
            ' Before any connection, clicking the capture entry must raise nothing.
            MenuItem(h, "ScreenCaptureEntireDesktopToolStripMenuItem").PerformClick()
            Assert.Equal(0, captures)
            Assert.True(h.Connected(h.Listen()))
            MenuItem(h, "ScreenCaptureEntireDesktopToolStripMenuItem").PerformClick()
            ' Once connected, the menu entry and the Camera status item each raise
            ' ScreenCaptureClicked, so the two clicks give a count of 2.
            h.ClickStatusItem("Camera")
            Assert.Equal(2, captures)
        End Using
    End Sub

    <Fact>
    Public Sub C11_RegionSelectionDeliversTheDraggedRectangle()
        Using h As New Host
            Assert.True(h.Connected(h.Listen()))
            Dim region As RegionSelection = Nothing
            AddHandler h.Rdp.ScreenRegionCaptureClicked, Sub(s, e) region = e.RegionSelectionControl
            MenuItem(h, "ScreenCaptureRegionOfDesktopToolStripMenuItem").PerformClick()
            ' While the region selection is open, capturing and renaming are blocked; closing it
            ' at the end turns them back on.
            Assert.False(h.Rdp.AllowedToScreenCaptureOrChangeDisplayName)
            region.Bounds = New Rectangle(10, 30, 300, 200)
            region.Visible = True
            region.BringToFront()
            ' Pumping lets the shown control be created and laid out before the synthetic mouse
            ' input arrives.
            Pump(100)
            ' Moves the real cursor to the point, pumps, then calls Control's protected OnMouse
            ' method of that name by reflection, with a left-button event at client coordinates x,
            ' y.
            Dim mouse = Sub(m As String, x As Integer, y As Integer)
                            Cursor.Position = region.PointToScreen(New Point(x, y))
                            Pump(50)
                            GetType(Control).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(region, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
                        End Sub
            mouse("OnMouseMove", 120, 90)
            mouse("OnMouseDown", 120, 90)
            ' The drag runs up and to the left, from (120, 90) to (40, 20); the expected rectangle
            ' is normalised to left 40, top 20, width 80, height 70.
            mouse("OnMouseMove", 40, 20)
            mouse("OnMouseUp", 40, 20)
            Assert.Equal(Rectangle.FromLTRB(40, 20, 120, 90), region.SelectionRectangle)
            region.Close()
            Assert.True(h.Rdp.AllowedToScreenCaptureOrChangeDisplayName)
        End Using
    End Sub

    <Fact>
    Public Sub C13_SaveToFavoritesHandsOverProfileAndPassword()
        Using h As New Host
            Dim saved As RDPControlEventArgs_SaveToFavorites = Nothing
            AddHandler h.Rdp.SaveToFavoritesClicked, Sub(s, e) saved = e
            Dim server = h.Listen()
            ' The session is reset with this explicit profile, not through h.Connected, so the
            ' password set here is the one the session holds.
            Dim p = Host.Profile("127.0.0.1", Host.PortOf(server))
            p.SetPassword("s3cret")
            h.Rdp.Reset("", p)
            h.Rdp.CallConnect()
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            h.ClickStatusItem("Favorite")
            ' The Favorite status item hands over the session's profile and its password as plain
            ' text.
            Assert.Equal("127.0.0.1", saved.ConnectionProperties.ServerName)
            Assert.Equal(Host.PortOf(server), saved.ConnectionProperties.RDPPort)
            Assert.Equal("s3cret", saved.Password)
        End Using
    End Sub

    <Fact>
    Public Sub C14_CloseTabByButtonAndMenu()
        Using h As New Host
            h.Find(Of Button)("ButtonCloseTab").PerformClick()
            MenuItem(h, "CloseTabToolStripMenuItem").PerformClick()
            ' The button and the menu entry each close the tab once, with no connection needed, so
            ' the count is 2.
            Assert.Equal(2, h.Closed)
        End Using
    End Sub

    <Fact>
    Public Sub C15_ScaleDesktopToFitThePane()
        Using h As New Host
            Assert.True(h.Connected(h.Listen()))
            MenuItem(h, "ScaleDesktopToFitPaneToolStripMenuItem").PerformClick()
            ' The menu entry turns on the client's smart sizing and ticks the pane's scale
            ' checkbox to match.
            Assert.True(h.Client.AdvancedSettings2.SmartSizing)
            Assert.True(h.Find(Of CheckBox)("CheckBoxScaleToFit").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub C16_StatusBarShowsTheSessionAndItsItemsAct()
        Using h As New Host
            ' A nonzero redial delay gives the auto-redial later in this test a countdown that can
            ' be interrupted.
            h.Settings.RedialDelay = 5
            Dim bar = h.Rdp.StatusBarRDP
            ' Kept to check that disconnecting leaves the bar's height unchanged.
            Dim height As Integer = bar.Height
            Assert.True(h.Connected(h.Listen()))
            ' Each left item's text is read in this order; the resolution text is built from the
            ' client's desktop size, so a 1024 by 768 desktop would read "1024x768, 16bit".
            Assert.Equal({"Connected", h.Client.DesktopWidth & "x" & h.Client.DesktopHeight & ", 16bit", "Security: Attempt TLS", "Shared: Clipboard"},
                         {"Menu", "Resolution", "Security", "Shared"}.Select(Function(n) bar.ItemsLeft(n).Text))
            ' Only the prefix is checked because the clock runs; just after connecting, the tens
            ' digit of the seconds is still 0.
            Assert.StartsWith("Time: 0:00:0", bar.ItemsLeft("Time").Text)
            h.ClickStatusItem("Menu")
            Assert.True(h.Rdp.ContextMenuStripMainMenu.Visible)
            ' Closed again so the open menu does not sit over the clicks that follow.
            h.Rdp.ContextMenuStripMainMenu.Close()
            h.ClickStatusItem("Disconnect")
            Assert.True(WaitFor(Function() h.Shows("PanelCoverAxControl")))
            Assert.True(bar.ItemsRight("Reconnect").Enabled AndAlso bar.Height = height)
            ' During a redial countdown, Disconnect stops it as the panel's Cancel does.
            Dim p = Host.Profile("127.0.0.1", Host.ClosedPort())
            ' A closed port makes the connection fail, and AutoRedial turns that failure into a
            ' redial countdown.
            p.AutoRedial = True
            h.Rdp.Reset("", p)
            h.Rdp.CallConnect()
            Assert.True(WaitFor(Function() h.Find(Of Control)("PanelRedialing").Visible))
            ' During the countdown the Menu item reports Redialing in place of the connection
            ' state.
            Assert.Equal("Redialing", bar.ItemsLeft("Menu").Text)
            h.ClickStatusItem("Disconnect")
            Assert.False(h.Find(Of Control)("PanelRedialing").Visible)
            Assert.Equal("Disconnected: Redial cancelled by user", h.Reason())
        End Using
    End Sub

End Class
