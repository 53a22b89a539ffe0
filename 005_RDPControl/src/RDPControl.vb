' Declares the designer-generated half of a partial UserControl that implements
' IGenericTerminalProtocol. It holds the WithEvents fields for the terminal panel, the tabbed
' connection-settings page, the timers and the context-menu items. It also imports the Win32
' ShowWindow function with its show-command constants and fixes screen-size limits as public
' constants. A block of private fields carries connection, redial, disconnect and display-name
' state, which the class's other methods share. Dispose releases the designer's component
' container before the base control.
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.threading
Imports System.Io.Ports
Imports NorveTec.Protocol
Imports NorveTec.LightweightControls
Imports NorveTec.OS
Imports NorveTec.Data

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RDPControl
    Inherits UserControl
    Implements IGenericTerminalProtocol

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause that names them is bound through the
    ''' field, so assigning a different control to one of them moves those handlers to the new
    ''' object.
    ''' </summary>
    Friend WithEvents PanelTerminal As System.Windows.Forms.Panel
    Friend WithEvents TabControlConnectTo As System.Windows.Forms.TabControl
    Friend WithEvents TabPageLogon As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDisplay As System.Windows.Forms.TabPage
    Friend WithEvents TabPageResources As System.Windows.Forms.TabPage
    Friend WithEvents TabPageExperience As System.Windows.Forms.TabPage
    Friend WithEvents TabPageSecurity As System.Windows.Forms.TabPage
    Friend WithEvents ButtonConnectToConnect As System.Windows.Forms.Button
    Friend WithEvents TextBoxDomain As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUsername As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxComputer As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxScreenSize As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDownHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButtonCustomSize As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFitToTabPane As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxColorDepth As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton24Bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16Bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15Bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8Bit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxRedirectLocalResources As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxRemoteSound As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSoundLeave As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSoundDoNotPlay As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxSerialPorts As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPrinters As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDiskDrives As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxWindowsKeyCombinations As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonWindowsKeyLeave As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonWindowsKeySend As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSoundBring As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxCacheBitmaps As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxThemes As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMenuWindowAnimations As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowContents As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDesktopBackground As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonSecurityTLSRequried As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSecurityTLSAttempt As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSecurityRDP As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxSmartCards As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxConnectConsole As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCursorBlinking As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCursorShadows As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These are Windows Forms timers, so their Tick events run on the UI thread and their handlers
    ''' can update controls without marshalling.
    ''' </summary>
    Friend WithEvents TimerConnectToAfterInitialize As System.Windows.Forms.Timer
    Friend WithEvents TimerStatusStripUpdate As System.Windows.Forms.Timer
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHideStatusBar As System.Windows.Forms.CheckBox
    Friend WithEvents ScreenCaptureRegionOfDesktopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerDisconnect As System.Windows.Forms.Timer
    Friend WithEvents ComboBoxLogonMethod As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxGatewayPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGatewayUsername As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxGatewayDomain As System.Windows.Forms.TextBox
    Friend WithEvents ScaleDesktopToFitPaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxScaleToFit As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSyncNames As System.Windows.Forms.Button
    Friend WithEvents ChangeDisplayNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' SetLastError is set so that Marshal.GetLastWin32Error can report the Win32 error after a
    ''' call. The Boolean result follows Win32: it tells whether the window was visible before the
    ''' call, not whether the call succeeded.
    ''' </summary>
    <DllImport("user32", EntryPoint:="ShowWindow", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function ShowWindow(ByVal hwnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    End Function

    ''' <summary>
    ''' These are the Win32 nCmdShow values that ShowWindow accepts for maximizing, minimizing and
    ''' restoring a window.
    ''' </summary>
    Private Const SW_MAXIMIZE As Integer = &H3
    Private Const SW_MINIMIZE As Integer = &H6
    Private Const SW_RESTORE As Integer = &H9

    ''' <summary>
    ''' Public constants are compiled into the code of any caller that reads them, so a change here
    ''' only takes effect in other assemblies after they are rebuilt.
    ''' </summary>
    Public Const MaxScreenX5 As Integer = 4096
    Public Const MaxScreenY5 As Integer = 2048
    Public Const MaxScreenX4 As Integer = 1600
    Public Const MaxScreenY4 As Integer = 1200
    ''' <summary>
    ''' Both minimums of 200 lie below each of the two upper pairs (4096 by 2048 and 1600 by 1200),
    ''' so every pair gives a non-empty range.
    ''' </summary>
    Public Const MinScreenX As Integer = 200
    Public Const MinScreenY As Integer = 200
    ''' <summary>
    ''' This pair is separate from the screen minimums above. At 386 by 366 it is larger than the
    ''' 200 by 200 screen minimum.
    ''' </summary>
    Public Const MinScrollConnectToX As Integer = 386
    Public Const MinScrollConnectToY As Integer = 366

    Private _desktopSize As Size
    Private _selectedRedirectDrives As String
    ''' <summary>
    ''' Stays Nothing until a StringCollection is assigned, so code that reads it before then must
    ''' check for Nothing.
    ''' </summary>
    Private _selectedRedirectDevices As Collections.Specialized.StringCollection
    Private _areDevicesRedirected As Boolean
    Private _isNewConnection As Boolean
    Private _isPreConnecting As Boolean
    ''' <summary>
    ''' These Integer counters start at zero with the control, and they keep their values between
    ''' calls until code resets them.
    ''' </summary>
    Private _redialCurrentCount As Integer
    Private _redialCurrentRetry As Integer
    Private _maxRedialTimes As Integer
    Private _isCancelling As Boolean
    Private _isReconnecting As Boolean
    Private _errorBlinkCount As Integer
    Private _hasEverConnected As Boolean
    Private _hasEverDisconnected As Boolean
    Private _password As String
    ''' <summary>
    ''' Until it is set, this holds Date.MinValue, so a TimeSpan taken against it before a
    ''' connection is recorded would be very large.
    ''' </summary>
    Private _timeConnected As Date
    Private _timeSpanConnected As TimeSpan
    Private _connectedWidth As Integer
    Private _connectedHeight As Integer
    ''' <summary>
    ''' Enum fields start at the enum's zero value, and both of these do so before any connection
    ''' code assigns them.
    ''' </summary>
    Private _connectionState As RDPProp.Enums.RDPConnectionState
    Private _RDPVersion As RDPProp.Enums.RDPVersionType
    Private _RDPVersionString As String

    Private _nameBoxesTied As Boolean
    Private _isAutoReconnecting As Boolean
    Private _isDialogOpen As Boolean

    Private _allowedToScreenCaptureOrChangeDisplayName As Boolean

    ''' <summary>
    ''' Stays Nothing until it is created, so any use of it before then must check for Nothing
    ''' first.
    ''' </summary>
    Private _regionSelectionControl As RegionSelection
    Private _originalStatusBarHeight As Integer

    ''' <summary>
    ''' These are kept at class level rather than passed as arguments, so any thread that reads them
    ''' sees whatever values were last stored.
    ''' </summary>
    Private _threadLaunchRemoteComputerInfoServer As String
    Private _threadLaunchRemoteComputerInfoPort As Integer

    Private _startDisconnectTime As Date
    ''' <summary>
    ''' Along with _startDisconnectTime, this flag persists between calls, so the disconnect state
    ''' outlives the method that sets it.
    ''' </summary>
    Private _unableToDisconnectException As Boolean

    Private _disableMRUUpdating As Boolean

    Private _changeDisplayNameControl As ChangeDisplayName

#Region "Declaratives"
    Private _terminalVisibility As Boolean
    Private _statusBarVisibility As Boolean
    ''' <summary>
    ''' Typed as Object, so every member access on it is late-bound and resolved at run time, and a
    ''' misspelled member fails only when that line executes.
    ''' </summary>
    Private AxMsRdpClientTerminal As Object

    Private _lastAXConnectionProperties As RDPProp.RDPConnectionProperties

#End Region

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on the explicit Dispose path. The finalizer path
        ' passes False and skips them, and components is Nothing if the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in both cases, so the control's window handle and child controls
        ' are released even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

End Class
