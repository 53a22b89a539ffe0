Imports System.Reflection
Imports NorveTec.LightweightControls
Imports States = RDPControl.RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates

''' <summary>C16: the status bar of an RDPControl, clicked as a user clicks it.</summary>
Public Class LightweightControlsTests

    ''' <summary>Presses and releases a mouse button over the middle of an item.</summary>
    Private Shared Sub ClickItem(ByVal bar As StatusBar, ByVal item As StatusBarItem, ByVal button As MouseButtons)
        Dim r As Rectangle = item.HitRectangle
        Dim e As New MouseEventArgs(button, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each name As String In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {e})
        Next
    End Sub

    <Fact>
    Public Sub C16_StateItemDropsTheMenuAndTheDisconnectButtonDisconnects()
        Using h As New Host
            Dim bar As StatusBar = h.Rdp.StatusBarRDP
            Dim clicked As New List(Of String)
            AddHandler bar.ItemClicked, Sub(s, e) clicked.Add(e.Item.Name & " " & e.Button.ToString)
            h.Connect("127.0.0.1", Host.PortOf(h.Listen()))
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            Pump(100)

            ClickItem(bar, bar.ItemsLeft("Menu"), MouseButtons.Left)
            Assert.True(h.Rdp.ContextMenuStripMainMenu.Visible)
            h.Rdp.ContextMenuStripMainMenu.Close()

            ClickItem(bar, bar.ItemsRight("Disconnect"), MouseButtons.Left)
            Assert.Equal({"Menu Left", "Disconnect Left"}, clicked)
            Assert.True(WaitFor(Function() h.States.Last = States.Disconnected))
        End Using
    End Sub

    <Fact>
    Public Sub C16_DisabledButtonRaisesNothing()
        Using h As New Host
            Dim bar As StatusBar = h.Rdp.StatusBarRDP
            Dim clicked As Integer
            AddHandler bar.ItemClicked, Sub(s, e) clicked += 1
            Assert.False(bar.ItemsRight("Disconnect").Enabled)
            ClickItem(bar, bar.ItemsRight("Disconnect"), MouseButtons.Left)
            Assert.Equal(0, clicked)
        End Using
    End Sub

End Class
