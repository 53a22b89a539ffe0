Imports System.IO
Imports RDPProp

Namespace Global.RDPImport

    ''' <summary>
    ''' The "Import RDP File" dialog: the user picks a Remote Desktop .rdp file, and Import reads its
    ''' "name:type:value" lines into a copy of the profile handed in. ConnectionProperties holds that
    ''' copy once the dialog returns OK; settings the file does not name keep the profile's values.
    ''' </summary>
    Public Class ImportRDPFile
        Inherits System.Windows.Forms.Form

        Friend WithEvents LabelFile As System.Windows.Forms.Label
        Friend WithEvents TextBoxFile As System.Windows.Forms.TextBox
        Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
        Friend WithEvents ButtonImport As System.Windows.Forms.Button
        Friend WithEvents ButtonCancel As System.Windows.Forms.Button

        ''' <summary>
        ''' Each Import builds its result from this profile, so a second Import starts from the same
        ''' values again, not from the first result.
        ''' </summary>
        Private ReadOnly _profile As RDPConnectionProperties
        ''' <summary>
        ''' Stays Nothing until an Import has read its file, so after Cancel ConnectionProperties
        ''' returns Nothing.
        ''' </summary>
        Private _connectionProperties As RDPConnectionProperties

        Public Sub New(ByVal profile As RDPConnectionProperties)
            _profile = profile
            InitializeComponent()
        End Sub

        Private Sub InitializeComponent()
            Me.LabelFile = New System.Windows.Forms.Label
            Me.TextBoxFile = New System.Windows.Forms.TextBox
            Me.ButtonBrowse = New System.Windows.Forms.Button
            Me.ButtonImport = New System.Windows.Forms.Button
            Me.ButtonCancel = New System.Windows.Forms.Button
            Me.SuspendLayout()
            Me.LabelFile.AutoSize = True
            Me.LabelFile.Location = New System.Drawing.Point(10, 12)
            Me.LabelFile.Text = "RDP file:"
            Me.TextBoxFile.Location = New System.Drawing.Point(12, 30)
            Me.TextBoxFile.Size = New System.Drawing.Size(300, 20)
            Me.TextBoxFile.TabIndex = 0
            Me.ButtonBrowse.Location = New System.Drawing.Point(318, 28)
            Me.ButtonBrowse.Size = New System.Drawing.Size(75, 23)
            Me.ButtonBrowse.TabIndex = 1
            Me.ButtonBrowse.Text = "&Browse..."
            Me.ButtonImport.Location = New System.Drawing.Point(237, 64)
            Me.ButtonImport.Size = New System.Drawing.Size(75, 23)
            Me.ButtonImport.TabIndex = 2
            Me.ButtonImport.Text = "&Import"
            Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.ButtonCancel.Location = New System.Drawing.Point(318, 64)
            Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
            Me.ButtonCancel.TabIndex = 3
            Me.ButtonCancel.Text = "Cancel"
            Me.AcceptButton = Me.ButtonImport
            Me.CancelButton = Me.ButtonCancel
            Me.ClientSize = New System.Drawing.Size(405, 99)
            Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelFile, Me.TextBoxFile, Me.ButtonBrowse, Me.ButtonImport, Me.ButtonCancel})
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Import RDP File"
            Me.ResumeLayout(False)
            Me.PerformLayout()
        End Sub

        Public ReadOnly Property ConnectionProperties() As RDPConnectionProperties
            Get
                Return _connectionProperties
            End Get
        End Property

        Private Sub ButtonBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonBrowse.Click
            Using dialog As New OpenFileDialog
                dialog.Filter = "Remote Desktop files (*.rdp)|*.rdp|All files (*.*)|*.*"
                ' This only fills in the path; nothing is read until Import.
                If dialog.ShowDialog(Me) = DialogResult.OK Then TextBoxFile.Text = dialog.FileName
            End Using
        End Sub

        Private Sub ButtonImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonImport.Click
            Dim lines As String()
            Try
                ' The path is trimmed. A missing, unreadable or empty path ends in the catch
                ' below.
                lines = File.ReadAllLines(TextBoxFile.Text.Trim)
            Catch ex As Exception
                MessageBox.Show(Me, "The file could not be read: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The dialog stays open so that another file can be chosen.
                Return
            End Try
            Dim p As New RDPConnectionProperties(_profile)
            ' Lines are applied in file order, so a later line for the same setting wins. For
            ' example, a server port line after full address replaces the port taken from it.
            For Each line As String In lines
                ReadSetting(p, line)
            Next
            _connectionProperties = p
            ' Setting DialogResult closes the modal form with OK.
            DialogResult = DialogResult.OK
        End Sub

        ''' <summary>
        ''' Applies one "name:type:value" line. Names are matched without case; numbers that do not
        ''' parse, values out of range and unknown names are skipped.
        ''' </summary>
        Private Shared Sub ReadSetting(ByVal p As RDPConnectionProperties, ByVal line As String)
            ' The limit of 3 keeps any colons inside the value: 'full address:s:srv:3390' splits
            ' into 'full address', 's' and 'srv:3390'. The middle type field is not checked.
            Dim parts As String() = line.Split(New Char() {":"c}, 3)
            ' Blank lines and lines with fewer than two colons are ignored.
            If parts.Length < 3 Then Return
            Dim value As String = parts(2).Trim
            Dim n As Integer
            ' TryParse leaves n at 0 when it fails, so flag is then False. The isNumber guards
            ' stop non-numeric values from switching options off.
            Dim isNumber As Boolean = Integer.TryParse(value, n)
            Dim flag As Boolean = (n <> 0)
            Select Case parts(0).Trim.ToLowerInvariant
                Case "full address"
                    ' host or host:port
                    Dim colon As Integer = value.LastIndexOf(":"c)
                    Dim port As Integer
                    ' A port is split off only when there is exactly one colon, it is not the
                    ' first character, and the tail is numeric. 'srv:3390' sets port 3390 and
                    ' server 'srv'. 'fe80::1' and 'srv:x' stay whole as the server name, and the
                    ' port is left unchanged.
                    If colon > 0 AndAlso colon = value.IndexOf(":"c) AndAlso Integer.TryParse(value.Substring(colon + 1), port) Then
                        p.RDPPort = port
                        value = value.Substring(0, colon)
                    End If
                    p.ServerName = value
                Case "server port" : If isNumber Then p.RDPPort = n
                Case "username" : p.UserName = value
                Case "domain" : p.DomainName = value
                Case "screen mode id"
                    ' 1 is a window of desktopwidth x desktopheight, 2 is full screen.
                    If n = 1 Then p.DesktopDisplayMode = Enums.DisplayMode.Custom
                    If n = 2 Then p.DesktopDisplayMode = Enums.DisplayMode.FitAppWindow
                Case "desktopwidth" : If isNumber Then p.DesktopWidth = n
                Case "desktopheight" : If isNumber Then p.DesktopHeight = n
                ' Only values that the enum defines are taken.
                Case "session bpp" : If [Enum].IsDefined(GetType(Enums.RDPColorDepth), n) Then p.BitDepth = CType(n, Enums.RDPColorDepth)
                Case "smart sizing" : If isNumber Then p.ScaleDesktopToFit = flag
                ' Values outside 0 to 2 are skipped, as they are for keyboardhook and
                ' authentication level below.
                Case "audiomode" : If isNumber AndAlso n >= 0 AndAlso n <= 2 Then p.AudioRedirectionMode = CType(n, Enums.RDPAudioRedirection)
                Case "keyboardhook" : If isNumber AndAlso n >= 0 AndAlso n <= 2 Then p.KeyboardHookMode = CType(n, Enums.RDPKeyboardHookMode)
                Case "authentication level" : If isNumber AndAlso n >= 0 AndAlso n <= 2 Then p.AuthenticationLevel = CType(n, Enums.RDPAuthLevel)
                Case "redirectdrives" : If isNumber Then p.ResourceDrives = flag
                Case "drivestoredirect"
                    ' Any list turns drive redirection on and an empty one turns it off, which
                    ' overrides an earlier redirectdrives line.
                    p.ResourceDrives = (value <> "")
                    p.ResourceDrivesList = value
                Case "devicestoredirect"
                    p.ResourceDevices = (value <> "")
                    Dim devices As New Specialized.StringCollection
                    ' Entries are separated by semicolons and empty ones are dropped: 'a;;b;'
                    ' gives 'a' and 'b'.
                    devices.AddRange(value.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries))
                    p.ResourceDevicesList = devices
                Case "redirectprinters" : If isNumber Then p.ResourcePrinters = flag
                Case "redirectcomports" : If isNumber Then p.ResourceSerialPorts = flag
                Case "redirectsmartcards" : If isNumber Then p.ResourceSmartCards = flag
                Case "redirectclipboard" : If isNumber Then p.ResourceClipboard = flag
                ' The disable settings are inverted: 'disable wallpaper:i:1' turns
                ' DisplayDesktopBackground off.
                Case "disable wallpaper" : If isNumber Then p.DisplayDesktopBackground = Not flag
                Case "disable full window drag" : If isNumber Then p.DisplayContentsWhileDragging = Not flag
                Case "disable menu anims" : If isNumber Then p.DisplayMenuWindowAnimations = Not flag
                Case "disable themes" : If isNumber Then p.DisplayThemes = Not flag
                Case "disable cursor setting" : If isNumber Then p.DisplayCursorBlinking = Not flag
                Case "allow font smoothing" : If isNumber Then p.DisplayFontSmoothing = flag
                Case "allow desktop composition" : If isNumber Then p.DisplayDesktopComposition = flag
                Case "bitmapcachepersistenable" : If isNumber Then p.CacheBitmaps = flag
                ' This one is inverted too: compression 1 leaves DisableCompression False.
                Case "compression" : If isNumber Then p.DisableCompression = Not flag
                Case "enablecredsspsupport" : If isNumber Then p.NetworkLevelAuthentication = flag
                Case "administrative session", "connect to console" : If isNumber Then p.ConnectToConsole = flag
                Case "autoreconnection enabled" : If isNumber Then p.AutoReconnect = flag
                Case "alternate shell"
                    p.StartProgramPath = value
                    ' An empty shell clears the path and turns start-after-logon off.
                    p.StartProgramAfterLogon = (value <> "")
                Case "shell working directory" : p.StartProgramWorkingFolder = value
                Case "gatewayhostname" : p.TSGatewayServer = value
                Case "gatewayusagemethod"
                    ' 0 and 4 do not use a gateway, 1 always does, 2 bypasses it for local
                    ' addresses, 3 takes the detected settings.
                    If Not isNumber Then Return
                    ' For example, 2 gives a gateway with local bypass and 3 a gateway with
                    ' auto-detection. 0 or 4 turns the gateway off and clears both options.
                    p.TSGatewayEnabled = (n >= 1 AndAlso n <= 3)
                    p.TSGatewayBypassForLocal = (n = 2)
                    p.TSGatewayAutoDetect = (n = 3)
                Case "gatewaycredentialssource"
                    ' 0 asks for a password (NTLM), 1 is a smart card, 4 lets the user select later.
                    If isNumber AndAlso n = 0 Then p.TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.NTLM
                    If isNumber AndAlso n = 1 Then p.TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.SmartCard
                    ' Any other value leaves the logon method unchanged.
                    If isNumber AndAlso n = 4 Then p.TSGatewayLogonAuthMethod = Enums.TSGatewayLogonMethod.SelectLater
            End Select
        End Sub

    End Class

End Namespace
