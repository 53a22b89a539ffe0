Imports System.IO
Imports RDPProp

''' <summary>The connect-to form: profiles in and out, its buttons, the property editor.</summary>
Public Class FormTests

    <Fact>
    Public Sub C2_FormFillsFromAProfileAndReadsBack()
        ' Each field set below differs from its default, so reading it back proves the form took
        ' the profile's value.
        Dim p = Host.Profile("srv2", 3390)
        p.SetPassword("pw")
        p.DesktopDisplayMode = Enums.DisplayMode.Custom
        ' 5000 comes back as 1200 (see the assertion below), so the form does not pass the height
        ' through unchanged.
        p.DesktopHeight = 5000
        p.AutoReconnect = False
        p.TSGatewayEnabled = True
        p.TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.NTLM
        ' The profile goes into the control's constructor, so the form is filled before Host shows
        ' it.
        Using h As New Host(New RDPControl("", p))
            Dim b = h.Rdp.GetPropertiesFromConnectToDialog(Nothing)
            ' Object arrays let a single assertion report all eight values at once; the password
            ' reads back through GetDecryptedPassword after SetPassword stored it.
            Assert.Equal(New Object() {"srv2", 3390, "pw", Enums.DisplayMode.Custom, 1200, False, True, Enums.TSGatewayLogonMethod.NTLM},
                         New Object() {b.ServerName, b.RDPPort, b.GetDecryptedPassword, b.DesktopDisplayMode, b.DesktopHeight, b.AutoReconnect, b.TSGatewayEnabled, b.TSGatewayLogonAuthMethod})
            ' Resetting with empty properties puts the gateway logon method back to SelectLater,
            ' and the display name box takes the first argument, "Tab".
            h.Rdp.Reset("Tab", New RDPConnectionProperties)
            Assert.Equal(Enums.TSGatewayLogonMethod.SelectLater, h.Rdp.GetPropertiesFromConnectToDialog(Nothing).TSGatewayLogonAuthMethod)
            Assert.Equal("Tab", h.Find(Of TextBox)("TextBoxDisplayName").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_RefusesABlankServerAndABlankGateway()
        Using h As New Host
            ' A blank server is refused at once, with the reason box text "title: message" as
            ' Host.Reason joins it.
            h.Connect("", 3389)
            Assert.Equal("Error Initializing: Remote server name or IP address is invalid.", h.Reason())
            ' A real listener is used here, so only the gateway settings can cause the refusal:
            ' gateway on, auto-detect off and no gateway name.
            Dim p = Host.Profile("127.0.0.1", Host.PortOf(h.Listen()))
            p.TSGatewayEnabled = True
            p.TSGatewayAutoDetect = False
            h.Rdp.Reset("", p)
            h.Rdp.CallConnect()
            Assert.Equal("Error Initializing: Terminal Services Gateway server name is invalid.", h.Reason())
            Assert.Equal(RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates.DisconnectedError, h.States.Last)
            ' Pumping 300 ms after the refusal shows no connection is started later from queued
            ' work.
            Pump(300)
            Assert.False(h.Rdp.IsConnected)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_NetworkLevelAuthenticationWantsUserAndPasswordTogether()
        Using h As New Host
            Dim p = Host.Profile("127.0.0.1", Host.PortOf(h.Listen()))
            ' With user "bob" and no password, network-level authentication is refused; clearing
            ' the user name as well lets the connection go ahead, so only a lone user name without
            ' a password is rejected.
            p.NetworkLevelAuthentication = True
            h.Rdp.Reset("", p)
            h.Rdp.CallConnect()
            Assert.Contains("the password field cannot be left blank", h.Reason())
            p.UserName = ""
            h.Rdp.Reset("", p)
            h.Rdp.CallConnect()
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            ' The client's CredSSP support is switched on when network-level authentication is
            ' used.
            Assert.True(h.Client.EnableCredSspSupport)
        End Using
    End Sub

    <Fact>
    Public Sub C19_ComputerBoxOffersTheHostsRecentServers()
        Using h As New Host
            h.MRU.AddRange({"alpha", "beta"})
            Dim box = h.Find(Of ComboBox)("ComboBoxComputer")
            ' Focus goes to another control first, so selecting the computer box is a real focus
            ' change and it fetches the host's list.
            h.Find(Of Button)("ButtonConnectToConnect").Select()
            box.Select()
            Pump(100)
            Assert.Equal({"alpha", "beta"}, box.Items.Cast(Of String))
            Assert.True(h.Connected(h.Listen()))
            Assert.Equal({"127.0.0.1", "alpha", "beta"}, h.MRU.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub C20_InfoOpensRemoteComputerInformationForTheComputerTyped()
        Using h As New Host
            Dim server = h.Listen()
            h.Find(Of ComboBox)("ComboBoxComputer").Text = "127.0.0.1"
            h.Find(Of NumericUpDown)("NumericUpDownPort").Value = Host.PortOf(server)
            h.Find(Of Button)("ButtonInfo").PerformClick()
            Dim info As Form = Nothing
            ' The dialog is awaited until its handle exists, because Invoke below needs one.
            Assert.True(WaitFor(Function()
                                         info = Application.OpenForms.OfType(Of NorveTec.RemoteComputerInfo.RemoteComputerInfoDialog).FirstOrDefault
                                         Return info IsNot Nothing AndAlso info.IsHandleCreated
                                     End Function))
            ' Closed after its second ping, its workers at rest (under Mono a worker aborted inside its
            ' On Error Resume Next updates runs on, and the process cannot end), and gone before the next test.
            ' Its controls are searched on its own thread, which changes them.
            Dim pings = CType(info.Invoke(Function() info.Controls.Find("LabelSuccessfulPings", True)(0)), Control)
            Assert.True(WaitFor(Function() pings.Text.EndsWith("/ 2")))
            ' Close is invoked on the dialog's own thread, and the test then waits until it is
            ' disposed.
            info.Invoke(Sub() info.Close())
            Assert.True(WaitFor(Function() info.IsDisposed))
        End Using
    End Sub

    <Fact>
    Public Sub C21_SyncCopiesTheComputerNameToTheDisplayName()
        Using h As New Host
            ' Only the computer box is filled before the click.
            h.Find(Of ComboBox)("ComboBoxComputer").Text = "srv9"
            h.Find(Of Button)("ButtonSyncNames").PerformClick()
            Assert.Equal("srv9", h.Find(Of TextBox)("TextBoxDisplayName").Text)
        End Using
    End Sub

    <Fact>
    Public Sub C22_SelectDrivesAndDevices()
        Dim p = Host.Profile("127.0.0.1", 3389)
        ' This list is checked at the end to show the handed-in profile object keeps its device
        ' list.
        p.ResourceDevicesList = New Specialized.StringCollection From {"usb1"}
        Using h As New Host(New RDPControl("", p))
            ' Tab index 2 is Resources, the third of the six tabs listed in C1.
            h.Find(Of TabControl)("TabControlConnectTo").SelectedIndex = 2
            h.Find(Of CheckBox)("CheckBoxDiskDrives").Checked = True
            h.Find(Of CheckBox)("CheckBoxDevices").Checked = True
            ' Counts how many of the two selection dialogs opened; each is closed with its OK
            ' button.
            Dim opened As Integer = 0
            Dim ok = Sub(f As Form)
                         opened += 1
                         CType(f.Controls.Find("ButtonOK", True)(0), Button).PerformClick()
                     End Sub
            ' Each watcher is armed before its click, because PerformClick opens a modal dialog
            ' and returns only once OK has closed it.
            Host.WhenShown(Of SelectRedirectDrives)(ok)
            h.Find(Of Button)("ButtonSelectDrives").PerformClick()
            Host.WhenShown(Of SelectRedirectDevices)(ok)
            h.Find(Of Button)("ButtonSelectDevices").PerformClick()
            Dim back = h.Rdp.GetPropertiesFromConnectToDialog(Nothing)
            ' No device ticked: device redirection goes off, and the profile handed in keeps its list.
            Assert.Equal({"2", "True", "False", "usb1"}, {opened.ToString, back.ResourceDrives.ToString, back.ResourceDevices.ToString, p.ResourceDevicesList(0)})
        End Using
    End Sub

    <Fact>
    Public Sub C24_PropertyEditorKeepsMaskedFieldsAndRaisesSaveAndCancel()
        Dim old = Host.Profile("srv1", 3389)
        old.BitDepth = Enums.RDPColorDepth.ThirtyTwoBit
        old.ResourceClipboard = False
        Dim mask As New RDPConnectionProperties
        mask.SetValuesToNONNullForMasking()
        ' A port of 0 in the mask disables the port box, while the 32-bit colour choice stays
        ' enabled, as the next two assertions show.
        mask.RDPPort = 0
        Dim editor As New RDPControlPropertyEditor
        Dim saved, cancelled As Integer
        AddHandler editor.SaveButtonClicked, Sub(s, e) saved += 1
        AddHandler editor.CancelButtonClicked, Sub(s, e) cancelled += 1
        Using h As New Host(editor)
            editor.SetProperties(old)
            editor.DisableAvailableUIChoicesFromPropertiesMask(mask)
            Assert.False(h.Find(Of NumericUpDown)("NumericUpDownPort").Enabled)
            Assert.True(h.Find(Of RadioButton)("RadioButton32Bit").Checked AndAlso h.Find(Of RadioButton)("RadioButton32Bit").Enabled)
            ' The port is changed although its box is disabled; GetProperties still returns old's
            ' 3389, so masked fields keep the old profile's values.
            h.Find(Of NumericUpDown)("NumericUpDownPort").Value = 4000
            h.Find(Of TextBox)("TextBoxUsername").Text = "carol"
            h.Find(Of CheckBox)("CheckBoxAutoReconnect").Checked = False
            ' In the editor the connect button raises SaveButtonClicked and the close-tab button
            ' raises CancelButtonClicked, each once.
            h.Find(Of Button)("ButtonConnectToConnect").PerformClick()
            h.Find(Of Button)("ButtonCloseTab").PerformClick()
            ' Username and auto-reconnect come from the edited boxes; colour depth and clipboard
            ' come back unchanged from old.
            Dim p = editor.GetProperties(old, mask)
            Assert.Equal({"3389", "carol", "False", "ThirtyTwoBit", "False"}, {p.RDPPort.ToString, p.UserName, p.AutoReconnect.ToString, p.BitDepth.ToString, p.ResourceClipboard.ToString})
            Assert.Equal({1, 1}, {saved, cancelled})
        End Using
    End Sub

    <Fact>
    Public Sub C25_ConnectToLayoutShows()
        Using f As New Form
            ' ConnectTo is shown in a plain form, outside any RDPControl or Host, to check its own
            ' layout.
            Dim c As New ConnectTo
            f.Controls.Add(c)
            f.Show()
            Assert.True(c.Controls.Find("TabControlConnectTo", True).Single.Visible)
        End Using
    End Sub

End Class
