Imports System.IO
Imports System.Text

''' <summary>C12 (the ChangeDisplayName overlay) and C23 (Import RDP File into the form).</summary>
Public Class OverlayAndImportTests

    <Fact>
    Public Sub C12_ChangeDisplayNameAcceptRenamesAndCancelKeepsTheName()
        Using h As New Host
            ' The profile's FavoriteName "Lab" becomes the display name that the overlay then
            ' edits.
            h.Rdp.Reset("", Host.Profile("127.0.0.1", 3389))

            h.Rdp.CallChangeDisplayName()
            Dim overlay = h.Rdp.Controls.OfType(Of ChangeDisplayName).Single
            overlay.TextBoxName.Text = "Renamed"
            ' OK copies the overlay's text into the display name, raises a title from the "New:
            ' %D" template and removes the overlay from the control.
            overlay.ButtonOK.PerformClick()
            Assert.Equal("Renamed", h.Rdp.TextBoxDisplayName.Text)
            Assert.Equal("New: Renamed", h.Titles.Last)
            Assert.Empty(h.Rdp.Controls.OfType(Of ChangeDisplayName))

            ' The overlay gave its flag back, so it opens again; Cancel changes nothing.
            h.Rdp.CallChangeDisplayName()
            overlay = h.Rdp.Controls.OfType(Of ChangeDisplayName).Single
            overlay.TextBoxName.Text = "Other"
            overlay.ButtonCancel.PerformClick()
            Assert.Equal("Renamed", h.Rdp.TextBoxDisplayName.Text)
            Assert.Empty(h.Rdp.Controls.OfType(Of ChangeDisplayName))
            ' After Cancel the control allows screen capture or renaming again, so the overlay
            ' released its flag on both paths.
            Assert.True(h.Rdp.AllowedToScreenCaptureOrChangeDisplayName)
        End Using
    End Sub

    <Fact>
    Public Sub C23_ImportRDPFileFillsTheForm()
        ' A fixed file name in the temp folder; the Finally block deletes it even if an assertion
        ' fails.
        Dim file As String = Path.Combine(Path.GetTempPath(), "rdpcontrol-import-test.rdp")
        ' Unicode, as Remote Desktop writes these files.
        IO.File.WriteAllText(file, String.Join(vbCrLf, {
            "screen mode id:i:1", "desktopwidth:i:1280", "desktopheight:i:800", "session bpp:i:24",
            "full address:s:srv01.example.test:3390", "username:s:alice", "domain:s:CORP",
            "audiomode:i:1", "redirectprinters:i:1", "disable wallpaper:i:1", "not a setting"}), Encoding.Unicode)
        ' The file ends with a line that is no setting, and the import still fills every field
        ' that the file names.
        Try
            Using h As New Host
                h.Rdp.Reset("", Host.Profile("old.example.test", 3389))
                ' The dialog is modal: a timer answers it as the user would.
                Dim t As New Timer With {.Interval = 200}
                AddHandler t.Tick, Sub()
                                       Dim dialog = Application.OpenForms.OfType(Of RDPImport.ImportRDPFile).FirstOrDefault
                                       If dialog Is Nothing Then Return
                                       ' The timer stops before the dialog is answered, so the
                                       ' file name is set and Import clicked only once.
                                       t.Stop()
                                       dialog.TextBoxFile.Text = file
                                       dialog.ButtonImport.PerformClick()
                                   End Sub
                t.Start()
                ' PerformClick blocks until the modal import dialog is closed by the timer's
                ' handler.
                h.Rdp.ButtonImport.PerformClick()
                t.Dispose()

                ' "full address" is split at the colon into the computer name and the port 3390.
                Assert.Equal("srv01.example.test", h.Rdp.ComboBoxComputer.Text)
                Assert.Equal(3390D, h.Rdp.NumericUpDownPort.Value)
                Assert.Equal("alice", h.Rdp.TextBoxUsername.Text)
                Assert.Equal("CORP", h.Rdp.TextBoxDomain.Text)
                ' "screen mode id" 1 selects a custom size, filled with desktopwidth 1280 and
                ' desktopheight 800.
                Assert.True(h.Rdp.RadioButtonCustomSize.Checked)
                Assert.Equal(1280D, h.Rdp.NumericUpDownWidth.Value)
                Assert.Equal(800D, h.Rdp.NumericUpDownHeight.Value)
                ' "session bpp" 24 selects 24-bit colour, "audiomode" 1 leaves sound on the remote
                ' computer, and "disable wallpaper" 1 clears the desktop background box.
                Assert.True(h.Rdp.RadioButton24Bit.Checked)
                Assert.True(h.Rdp.RadioButtonSoundLeave.Checked)
                Assert.True(h.Rdp.CheckBoxPrinters.Checked)
                Assert.False(h.Rdp.CheckBoxDesktopBackground.Checked)
                ' What the file does not name keeps the profile's value.
                Assert.Equal("Lab", h.Rdp.TextBoxDisplayName.Text)
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
