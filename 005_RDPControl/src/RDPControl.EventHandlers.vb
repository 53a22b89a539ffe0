Imports System.Text
Imports AxMSTSCLib
Imports MSTSCLib
Imports GPILib
Imports AWLWLib
Imports NorveTec.Protocol


Imports System.Resources

#Region " Enums"

#End Region

#Region "Classes"

#Region " Exceptions "

#End Region

#End Region

#Region "Event Args"

#End Region

#Region "Control Class"

Partial Public Class RDPControl
Inherits System.Windows.Forms.UserControl

#Region "Event Processors"

   ''' <summary>
   ''' Process an ENTER event from ComboBoxComputer.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub ComboBoxComputer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxComputer.Enter
      'This is to stop recursion, because calls to the parent form to process this event will result in MRU dropdown populated
      'and this sub being called again.
      Static gettingMRUList As Boolean = False

      ' VB keeps a Static local per instance, so each tab has its own guard. The flag is cleared
      ' only after UpdateMRU returns, so any Enter raised during the refresh is ignored.
      If Not gettingMRUList Then
         gettingMRUList = True
         Dim xe As New RDPControlEventArgs_RequestCurrentMRUList

         ' The parent fills xe.MRUList while handling this event, before the call returns. If no
         ' handler is attached, UpdateMRU gets whatever value the event args start with.
         RaiseEvent RequestCurrentMRUList(Me, xe)

         UpdateMRU(xe.MRUList)
         gettingMRUList = False
      End If
   End Sub

   ''' <summary>
   ''' Processes ComboBoxComputer.KeyDown event.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Handle the disabled (because the user does or did not specify a display name by text box) display name text box.
   ''' </remarks>
   Private Sub ComboBoxComputer_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxComputer.KeyDown
      'Note that the text box is now disabled, and after a key is pressed, if the box is now disabled,
      'then look at wether an entry should still be auto copied into the display box.

      'This blob of code tests to see if the disabled display name text box should become enabled.
      'If it now becomes enabled, then it was auto copying the computer name.  In that case, it will
      'again become enabled and will copy the computer name.
      'In that case, the disabled flag will be offet by a set disabled flag.
      If Not TextBoxDisplayName.Enabled AndAlso AmIAPropertyEditor() Then
         ' In property-editor mode a disabled display-name box is never tied, and it is blanked so
         ' no copied computer name stays in it.
         _nameBoxesTied = False
         TextBoxDisplayName.Text = ""
      Else
         ' KeyDown runs before TextChanged, so the tie is decided on the text as it was before
         ' this keystroke. For example, with computer "srv1" and display "srv1" they are tied, and
         ' typing "2" makes both "srv12".
         If (TextBoxDisplayName.Text = "") Or (TextBoxDisplayName.Text = ComboBoxComputer.Text) Then
            _nameBoxesTied = True   'Yes they are now tied.
         Else
            _nameBoxesTied = False  'No, they are not automatically kept in sync.
         End If
      End If


   End Sub

   ''' <summary>
   ''' Processes ComboBoxComputer.Changed event.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Handles auto copy of display name.
   ''' </remarks>
   Private Sub ComboBoxComputer_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxComputer.TextChanged

      'This blob of code tests to see if the disabled display name text box should become enabled.
      'If it now becomes enabled, then it was auto copying the computer name.  In that case, it will
      'again become enabled and will copy the computer name.
      'In that case, the disabled flag will be offet by a set disabled flag.
      If Not TextBoxDisplayName.Enabled AndAlso AmIAPropertyEditor() Then
         ' This is the same rule as the KeyDown handler. Both handlers must agree, or a later
         ' keystroke would bring back the auto-copy.
         _nameBoxesTied = False
         TextBoxDisplayName.Text = ""
      Else
         'If the display text name disabled flag is set keep it in sync with the computer name.
         If _nameBoxesTied Then
            ' Copies only while tied. Once the user gives the display name its own text, changes
            ' to the computer name no longer reach it.
            TextBoxDisplayName.Text = ComboBoxComputer.Text
         End If
      End If

   End Sub

   ''' <summary>
   ''' Process a KeyDown event from several fields.  If ENTER is detected connect, just like the button was pressed.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' The fields with this sub as an event for KeyPress, KeyDown, KeyUp:
   ''' 
   '''     TextBoxComputerDomain.KeyDown
   '''     TextBoxComputerUsername.KeyDown
   '''     ComboBoxComputer.KeyDown%
   '''     TextBoxComputerPassword.KeyDown
   '''     TextBoxDisplayName.KeyDown
   ''' 
   ''' </remarks>
   Private Sub ComboBoxComputerAndTextBoxDisplayNameAndTextBoxUsernameAndTextBoxPasswordAndTextBoxDomain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxComputer.KeyDown, TextBoxDisplayName.KeyDown, TextBoxUsername.KeyDown, TextBoxPassword.KeyDown, TextBoxDomain.KeyDown
      If e.KeyCode = Keys.Enter Then
         'Keyboard ENTER with a connection string?
         'Connect.
         ButtonConnectToConnect_Click(sender, EventArgs.Empty)
         ' Marks the key handled so the Enter keystroke does not go on to the field after the
         ' connect has started.
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Process a KeyUp events.  In this case is turns the fact that the user pressed ENTER on a field into the button being pressed.  No other action taken.
   ''' Otherwise, the ENTER press is passed through and the system may do things like making a beep to indicate a tab (for example).
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' The fields with this sub as an event for KeyPress, KeyDown, KeyUp:
   ''' 
   '''     TextBoxComputerDomain.KeyDown
   '''     TextBoxComputerUsername.KeyDown
   '''     ComboBoxComputer.KeyDown%
   '''     TextBoxComputerPassword.KeyDown
   '''     TextBoxDisplayName.KeyDown
   ''' </remarks>
   Private Sub ComboBoxComputerAndTextBoxDisplayNameAndTextBoxUsernameAndTextBoxPasswordAndTextBoxDomain_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxComputer.KeyUp, TextBoxDisplayName.KeyUp, TextBoxUsername.KeyUp, TextBoxPassword.KeyUp, TextBoxDomain.KeyUp
      If e.KeyCode = Keys.Enter Then
         'e.Handled allows other stuff to process the key up event.
         'As a result of this statement, there should be no more handling of anything else because
         'we processed the enter key.
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Process a KeyPress event from ComboBoxComputer.  This handler should be linked to the KeyDown when the control has the ComboBoxComputer.KeyPress 
   ''' event
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <remarks>
   ''' The fields with this sub as an event for KeyPress:
   ''' 
   '''     TextBoxTSGatewayServer.KeyPress
   ''' 
   ''' </remarks>
   Private Sub ComboBoxComputerAndTextBoxDomainAndTextBoxTSGatewayServer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxComputer.KeyPress, TextBoxDomain.KeyPress, TextBoxTSGatewayServer.KeyPress
      'These keypresses are not considered valid for a computer name.
      If e.KeyChar.ToString() = " " Then
         e.Handled = True
      ElseIf e.KeyChar.ToString() = "/" Then
         e.Handled = True
      ElseIf e.KeyChar.ToString() = "\" Then
         e.Handled = True
      End If
   End Sub

   ''' <summary>
   ''' Process a button click event from the ButtonConnect button.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Pressing the button:
   ''' First get the connection string from the calling app.
   ''' Next get the default connection string from the CurrentMRUDefault item in the MRU list.
   ''' Then set all fields.
   ''' Finally connect.
   ''' </remarks>
   Private Sub ButtonConnectToConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonConnectToConnect.Click
      OnConnectButtonClicked()
   End Sub

   ''' <summary>
   ''' Process a checked change on the custom resolution button, to set some controls based on wether it is checked or not.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' </remarks>
   Private Sub RadioButtonCustomSize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonCustomSize.CheckedChanged
      ' Width and height can be edited only while custom size is selected.
      If RadioButtonCustomSize.Checked Then
         NumericUpDownWidth.Enabled = True
         NumericUpDownHeight.Enabled = True
      Else
         NumericUpDownWidth.Enabled = False
         NumericUpDownHeight.Enabled = False
      End If
   End Sub

   ''' <summary>
   ''' Handles the button press for the import RDP file functional.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub ButtonImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonImport.Click

      ' The dialog starts from the current settings, and only OK copies its result back.
      Dim newForm As New RDPImport.ImportRDPFile(GetPropertiesFromConnectToDialog(Nothing))

      If newForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
         'Change settings on dialog (AX) from data in the new object.
         SetConnectToDialogFromProperties(newForm.ConnectionProperties)
      End If
      newForm.Dispose()
   End Sub

   ''' <summary>
   ''' Process a click on the INFO button.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Shows remote station information, if available.
   ''' </remarks>
   Private Sub ButtonInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonInfo.Click
      If ComboBoxComputer.Text.Trim.Length > 0 Then
         ' The thread reads these fields, so they must be set before Start. With no computer name
         ' the server is blank and the port falls back to 3389.
         _threadLaunchRemoteComputerInfoServer = ComboBoxComputer.Text.Trim
         _threadLaunchRemoteComputerInfoPort = CInt(NumericUpDownPort.Value)
      Else
         _threadLaunchRemoteComputerInfoServer = ""
         _threadLaunchRemoteComputerInfoPort = 3389
      End If

      Dim mythread As New System.Threading.Thread(AddressOf ThreadRemoteComputerInfoLaunch)
      mythread.Start()
   End Sub

   ''' <summary>
   ''' The click on the SYNC display name button.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Sync the display name to the computer name.
   ''' </remarks>
   Private Sub ButtonSyncNames_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSyncNames.Click
      TextBoxDisplayName.Text = ComboBoxComputer.Text
   End Sub

   ''' <summary>
   ''' Process an event from the Select Devices button. 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>A dialog is opened asking the user to specify which devices will be redirected.
   ''' </remarks>
   Private Sub ButtonSelectDevices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectDevices.Click
      Dim SelectRedirectDeviceNames() As RDPProp.SelectRedirectDevices.DeviceInfo

      SelectRedirectDeviceNames = GetRDPDevices()

      ' GetRDPDevices returning Nothing means no dialog is shown and the current selection is
      ' kept.
      If Not (SelectRedirectDeviceNames Is Nothing) Then
         Dim newForm As New RDPProp.SelectRedirectDevices(SelectRedirectDeviceNames, _selectedRedirectDevices)

         If newForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If newForm.AnySelected Then
               _selectedRedirectDevices.Clear()
               For Each devName As String In newForm.DeviceSelection
                  _selectedRedirectDevices.Add(devName)
               Next
            Else
               ' Choosing nothing and pressing OK clears the list and also turns device
               ' redirection off.
               _selectedRedirectDevices.Clear()
               CheckBoxDevices.Checked = False
            End If
         End If
      End If
   End Sub

   ''' <summary>
   ''' Process an event from the Select Drives button. 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>A dialog is opened asking the user to specify which drives will be redirected.
   ''' </remarks>
   Private Sub ButtonSelectDrives_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectDrives.Click
      Dim newForm As New RDPProp.SelectRedirectDrives(_selectedRedirectDrives)

      If newForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
         If newForm.DriveSelection.Length > 0 Then
            _selectedRedirectDrives = newForm.DriveSelection
         Else
            ' An empty drive choice resets the selection to "*" and turns drive redirection off.
            _selectedRedirectDrives = "*"
            CheckBoxDiskDrives.Checked = False
         End If
      End If

   End Sub

   ''' <summary>
   ''' Process a click from this menu item.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub ScaleDesktopToFitPaneToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScaleDesktopToFitPaneToolStripMenuItem.Click
      'Try to scale the current RDP desktop image to the current pane size. 
      If IsConnected Then
         ' The live session is changed only while connected. Otherwise the choice is kept in the
         ' check box alone.
         AxMsRdpClientTerminal.AdvancedSettings2.SmartSizing = ScaleDesktopToFitPaneToolStripMenuItem.Checked
      End If

      CheckBoxScaleToFit.Checked = ScaleDesktopToFitPaneToolStripMenuItem.Checked

   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Merely assures the two options have the same value, and in the case of the tool button (CheckBox in C++) handles the click
   ''' Scaled to fit is never in effect until explicitly set using the button or menu item.
   ''' </remarks>
   Private Sub CheckBoxScaleToFit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxScaleToFit.CheckedChanged
      ' CheckedChanged fires only when the value actually changes, so mirroring back and forth
      ' between the two controls stops after one pass.
      ScaleDesktopToFitPaneToolStripMenuItem.Checked = CheckBoxScaleToFit.Checked
   End Sub

#End Region

#Region "Private methods"

   ''' <summary>
   ''' Go through the "connection cancel cycle" with new UI anomations.
   ''' </summary>
   ''' <remarks>
   ''' The connection is being cancelled.
   ''' </remarks>
   Private Sub ConnectingAnimationCancel()
      LabelConnecting.Text = "Cancelling connection.  Please wait..."
      ' Switching from marquee to continuous with a value of 0 stops the running animation.
      ProgressBarConnecting.Style = ProgressBarStyle.Continuous
      ProgressBarConnecting.Value = 0
      ' Disabled so a second cancel cannot be issued while the first is in progress.
      ButtonCancelConnection.Enabled = False
      UpdateToolStripAndMenus(True)
   End Sub

   ''' <summary>
   ''' Go through the "starting connection" cycle with new UI animations.
   ''' </summary>
   ''' <remarks>
   ''' Shows the connecting panel with a running progress bar.
   ''' </remarks>
   Private Sub ConnectingAnimationStart(Optional ByVal serverName As String = "")
      If serverName.Trim <> "" Then
         LabelConnecting.Text = "Connecting to " & serverName & "..."
      Else
         LabelConnecting.Text = "Connecting..."
      End If
      ' The panel is brought to the front before it is shown so it covers the terminal area. Focus
      ' moves to Cancel so the keyboard acts on the cancel button, not on the settings fields.
      PanelConnecting.BringToFront()
      PanelConnecting.Enabled = True
      PanelConnecting.Visible = True
      ProgressBarConnecting.Style = ProgressBarStyle.Marquee
      ButtonCancelConnection.Enabled = True
      UpdateToolStripAndMenus(True)
      ButtonCancelConnection.Focus()
   End Sub

   ''' <summary>
   ''' Go through the "stop animation" UI options.
   ''' </summary>
   ''' <remarks>
   ''' The connection is in effect so the connecting panel is no longer needed.
   ''' </remarks>
   Private Sub ConnectingAnimationStop()
      ' Reverses every step of ConnectingAnimationStart, including the progress-bar reset, so the
      ' next start begins clean.
      PanelConnecting.SendToBack()
      PanelConnecting.Enabled = False
      PanelConnecting.Visible = False
      ProgressBarConnecting.Style = ProgressBarStyle.Continuous
      ProgressBarConnecting.Value = 0
   End Sub
#End Region

#Region "Status Strip Assignable functions and subs from the config file."

   ''' <summary>
   ''' Process a click on the screen capture option for the entire remote desktop.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub CaptureEntireRemoteDesktopToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Click, ScreenCaptureEntireDesktopToolStripMenuItem.Click
      CallScreenCapture()
   End Sub

   ''' <summary>
   ''' Process a click on the screen capture option for a narrower region of the desktop.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub CaptureRegionOfRemoteDesktopToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Click, ScreenCaptureRegionOfDesktopToolStripMenuItem.Click
      CallScreenRegionCapture()
   End Sub

   ''' <summary>
   ''' Process a reconnect request.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' We can only support reconnection to the same server because there is no way that I know of to find out who we are currently connected to.
   ''' (And that means, therefor, who we are actually connected to may not be who we think!).
   ''' </remarks>
   Private Sub ReconnectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReconnectToolStripMenuItem.Click
      CallReconnect()
   End Sub

   ''' <summary>
   ''' Process a disconnect request.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click
      CallDisconnect()
   End Sub

   ''' <summary>
   ''' Process a close tab click.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub CloseTabToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseTabToolStripMenuItem.Click
      OnCloseTabClicked()
   End Sub

   ''' <summary>
   ''' Process a close tab button click.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub ButtonCloseTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCloseTab.Click
      OnCloseTabClicked()
   End Sub

   ''' <summary>
   ''' Process a save to favorites click.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub SaveToFavoritesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToFavoritesToolStripMenuItem.Click
      CallSaveToFavorites()
   End Sub

   ''' <summary>
   ''' Process a change display name click.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub ChangeDisplayNameToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChangeDisplayNameToolStripMenuItem.Click
      CallChangeDisplayName()
   End Sub

   ''' <summary>
   ''' Process a click on one of the icon "buttons" in the statusbar.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub StatusBarRDP_ItemClicked(ByVal sender As Object, ByVal e As NorveTec.LightweightControls.ItemClickedEventArgs) Handles StatusBarRDP.ItemClicked
      ' Items are matched by their Name string. Renaming a status-bar item silently drops its
      ' action.
      If e.Button = NorveTec.LightweightControls.StatusBarItem.MouseState.Left Then
         'Process Left and right button icon badges.
         Select Case e.Item.Name
            Case "Disconnect"
               CallDisconnect()
            Case "Reconnect"
               CallReconnect()
            Case "Camera"
               CallScreenCapture()
            Case "Favorite"
               CallSaveToFavorites()
            Case Else
         End Select
      ElseIf e.Button = NorveTec.LightweightControls.StatusBarItem.MouseState.Right Then
         Select Case e.Item.Name
            Case "Camera"
               'Scrren Capture context menu.
               ContextMenuStripScreenCapture.Show(MousePosition())
            Case Else   'Nothing else.
         End Select
      End If
   End Sub

   Public Sub CallSaveToFavorites() Implements IGenericTerminalProtocol.SaveToFavorites
      ' Nothing is raised until a connection has stored its properties. The password travels
      ' beside the properties in the event args.
      If _lastAXConnectionProperties IsNot Nothing Then
         RaiseEvent SaveToFavoritesClicked(Me, New RDPControlEventArgs_SaveToFavorites(_lastAXConnectionProperties, _password))
      End If
   End Sub

   Public Sub CallReconnect() Implements IGenericTerminalProtocol.Reconnect
      'Hide any "connect to"
      If PanelCoverAxControl.Visible Then
         PanelCoverAxControl.Enabled = False
         PanelCoverAxControl.Visible = False
         PanelCoverAxControl.SendToBack()
         MultilabelConnectTo.Visible = False
         MultilabelConnectTo.Enabled = False
      End If

      'Configure the AX control for screen width and size
      If _lastAXConnectionProperties.DesktopDisplayMode = RDPProp.Enums.DisplayMode.RDPAutomatic Then
         SetAXScreenSizeSettings(RDPProp.Enums.DisplayMode.RDPAutomatic, 0, 0)
      ElseIf _lastAXConnectionProperties.DesktopDisplayMode = RDPProp.Enums.DisplayMode.FitAppWindow Then
         SetAXScreenSizeSettings(RDPProp.Enums.DisplayMode.FitAppWindow, 0, 0)
      Else
         SetAXScreenSizeSettings(RDPProp.Enums.DisplayMode.Custom, _lastAXConnectionProperties.DesktopWidth, _lastAXConnectionProperties.DesktopHeight)
      End If

      DoConnect(False)
   End Sub

   Public Sub CallConnect() Implements IGenericTerminalProtocol.Connect
      ' Stops the deferred DoConnectTo so an explicit connect is not followed by a second one from
      ' the timer.
      TimerConnectToAfterInitialize.Stop()

      'Hide any "connect to"
      If PanelCoverAxControl.Visible Then
         PanelCoverAxControl.Enabled = False
         PanelCoverAxControl.Visible = False
         PanelCoverAxControl.SendToBack()
         MultilabelConnectTo.Visible = False
         MultilabelConnectTo.Enabled = False
      End If

      OnConnectButtonClicked()
   End Sub

   Public Sub CallDisconnect() Implements IGenericTerminalProtocol.Disconnect

      ' Connected means disconnect, a pending connection or a redial countdown means cancel.
      ' Otherwise nothing happens, including while a warning dialog has disabled the cancel button.
      If IsConnected Then
         DoDisconnect()
      ElseIf ButtonCancelConnection.Enabled Then
         ButtonCancelConnection_Click(Me, EventArgs.Empty)
      ElseIf PanelRedialing.Visible Then
         ButtonCancelRedial_Click(Me, EventArgs.Empty)
      End If

   End Sub

   Public Sub CallClose()
      'Notify the parent form to close this control.
      RaiseEvent CloseTabClicked(Me, EventArgs.Empty)
   End Sub

   Public Sub CallScreenCapture() Implements IGenericTerminalProtocol.ScreenCapture
      If _allowedToScreenCaptureOrChangeDisplayName Then
         'Notify the parent form to capture the screen.
         RaiseEvent ScreenCaptureClicked(Me, EventArgs.Empty)
      End If
   End Sub

   Public Sub CallScreenRegionCapture() Implements IGenericTerminalProtocol.ScreenRegionCapture
      If _allowedToScreenCaptureOrChangeDisplayName Then
         'Get rid of any old one.
         If _regionSelectionControl IsNot Nothing AndAlso _regionSelectionControl.IsDisposed = False Then
            _regionSelectionControl.Close()
            _regionSelectionControl = Nothing
         End If
         ' The new selection control is added hidden and handed to the parent through the event
         ' args. The parent decides when to show it.
         _regionSelectionControl = New RegionSelection
         _regionSelectionControl.Visible = False
         Me.Controls.Add(_regionSelectionControl)
         ' Same rule as for renaming: after one region request, further capture and rename
         ' requests are ignored until the flag is set again.
         Me.AllowedToScreenCaptureOrChangeDisplayName = False    'Pops a dialog screen.  Not sure that it needs any time after that.
         'Notify the parent form to capture a region of the screen.
         RaiseEvent ScreenRegionCaptureClicked(Me, New RDPControlEventArgs_RegionSelection(_regionSelectionControl))
      End If
   End Sub

   Public Sub CallChangeDisplayName() Implements IGenericTerminalProtocol.ChangeDisplayName
      If _allowedToScreenCaptureOrChangeDisplayName Then
         'Get rid of any old one.
         If _changeDisplayNameControl IsNot Nothing AndAlso _changeDisplayNameControl.IsDisposed = False Then
            Try
               RemoveHandler _changeDisplayNameControl.Accept, AddressOf ChangeDisplayNameHandler_Accept
            Catch
            End Try
            Try
               RemoveHandler _changeDisplayNameControl.Cancel, AddressOf ChangeDisplayNameHandler_Cancel
            Catch
            End Try
            _changeDisplayNameControl.Close()
            _changeDisplayNameControl = Nothing
         End If
         _changeDisplayNameControl = New ChangeDisplayName
         _changeDisplayNameControl.Visible = False
         Me.Controls.Add(_changeDisplayNameControl)

         _changeDisplayNameControl.Dock = DockStyle.None
         _changeDisplayNameControl.Anchor = AnchorStyles.None
         Try
            ' "/" is floating-point division here, and the result is rounded when the Point is
            ' built. For example, a width of 801 and a control width of 200 give 300.5, which is
            ' placed at 300. If the conversion fails, the fallback puts the box at the top-left
            ' corner.
            _changeDisplayNameControl.Location = New Point((Me.Width / 2) - (_changeDisplayNameControl.Width / 2), (Me.Height / 2) - (_changeDisplayNameControl.Height / 2))
         Catch
            _changeDisplayNameControl.Location = New Point(0, 0)
         End Try

         ' The handlers are attached only after the new control is sized and placed, and before it
         ' is made visible.
         AddHandler _changeDisplayNameControl.Accept, AddressOf ChangeDisplayNameHandler_Accept
         AddHandler _changeDisplayNameControl.Cancel, AddressOf ChangeDisplayNameHandler_Cancel
         _changeDisplayNameControl.Visible = True
         _changeDisplayNameControl.BringToFront()

         _changeDisplayNameControl.Focus()
         _changeDisplayNameControl.TextBoxName.Focus()
         ' The text is loaded after focus is set, and SelectAll then makes the first keystroke
         ' replace the whole current name.
         _changeDisplayNameControl.TextBoxName.Text = _lastAXConnectionProperties.FavoriteName   'Load up the name as it exists now.
         _changeDisplayNameControl.TextBoxName.SelectAll()
         ' This blocks capture and rename requests until the flag is set again, so only one such
         ' overlay is live at a time.
         Me.AllowedToScreenCaptureOrChangeDisplayName = False    'Pops a dialog screen.  Not sure that it needs any time after that.
      End If
   End Sub

   Public Sub ChangeDisplayNameHandler_Accept(ByVal sender As Object, ByVal e As System.EventArgs)
      ' The name is kept in two places: the stored connection properties (used for titles and
      ' favorites) and the display-name box. The title is rebuilt only after both are updated.
      _lastAXConnectionProperties.FavoriteName = _changeDisplayNameControl.NewName
      Me.TextBoxDisplayName.Text = _changeDisplayNameControl.NewName
      RaiseTitleBarChanged()
      'Remove handlers from the change display name control.
      Try
         RemoveHandler _changeDisplayNameControl.Accept, AddressOf ChangeDisplayNameHandler_Accept
      Catch
      End Try
      Try
         RemoveHandler _changeDisplayNameControl.Cancel, AddressOf ChangeDisplayNameHandler_Cancel
      Catch
      End Try
   End Sub

   ''' <summary>
   ''' Cancel changes nothing. It only unhooks the handlers so later events from that control are
   ''' not handled here.
   ''' </summary>
   Public Sub ChangeDisplayNameHandler_Cancel(ByVal sender As Object, ByVal e As System.EventArgs)
      'Remove handlers from the change display name control.
      Try
         RemoveHandler _changeDisplayNameControl.Accept, AddressOf ChangeDisplayNameHandler_Accept
      Catch
      End Try
      Try
         RemoveHandler _changeDisplayNameControl.Cancel, AddressOf ChangeDisplayNameHandler_Cancel
      Catch
      End Try
   End Sub


#End Region

#Region "Timer"

   Private Sub TimerErrorBlink_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerErrorBlink.Tick
      ' Worked cycle from a count of 0. Tick 1 hides the icon. Ticks 2 to 6 (count 1 to 5) toggle
      ' it five times, ending visible. Tick 7 (count 6) stops the timer and hides it. The caller
      ' must reset _errorBlinkCount to start a new cycle.
      If _errorBlinkCount <= 0 Then
         MultilabelConnectTo.Items("Image_ErrorIcon").Visible = False
      ElseIf _errorBlinkCount >= 6 Then
         TimerErrorBlink.Stop()
         MultilabelConnectTo.Items("Image_ErrorIcon").Visible = False
      Else
         MultilabelConnectTo.Items("Image_ErrorIcon").Visible = Not MultilabelConnectTo.Items("Image_ErrorIcon").Visible
      End If
      _errorBlinkCount += 1
   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub TimerRedial_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerRedial.Tick
      ' The count is decremented before it is shown, so a start value of 3 shows 2, then 1, and
      ' then redials on the third tick.
      _redialCurrentCount -= 1
      If _redialCurrentCount <= 0 Then
         TimerRedial.Stop()
         PanelRedialing.Visible = False
         PanelRedialing.Enabled = False
         PanelRedialing.SendToBack()
         'Redial.
         DoConnect(True)
      Else
         If _isReconnecting Then
            LabelRedialCount.Text = "Reconnecting in "
         Else
            LabelRedialCount.Text = "Redialing in "
         End If
         ' Example text: "Redialing in 5 seconds.  Attempt 2 of 3.". When _maxRedialTimes is 0 or
         ' less, the " of N" part is left out.
         LabelRedialCount.Text &= _redialCurrentCount.ToString & " seconds.  Attempt " & _redialCurrentRetry.ToString & CStr(IIf(_maxRedialTimes > 0, " of " & _maxRedialTimes.ToString, "")) & "."
      End If
   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub TimerDoConnectToAfterInitialize_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerConnectToAfterInitialize.Tick
      TimerConnectToAfterInitialize.Stop()
      DoConnectTo()
   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub TimerStatusStripUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStatusStripUpdate.Tick
      Try
         UpdateToolStripAndMenus(False)
      Catch ex As System.Runtime.InteropServices.InvalidComObjectException    'Something bad happened.  Most likely form has been closed in such a way as the listener cannot receive the event (for example, shutting down the calling app form1.)  Just stop the timer...
         Try
            TimerStatusStripUpdate.Stop()
         Catch
         End Try
      End Try
   End Sub
#End Region

#Region "General Control Functions"

   ''' <summary>
   ''' Handles setting up any default values (initial stuff anyway) for the control.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub RDPControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


      If Not (AxMsRdpClientTerminal Is Nothing) Then
         ' Blanks the ActiveX control's own status text, because this control shows its own
         ' connecting panel.
         AxMsRdpClientTerminal.ConnectingText = ""
         AxMsRdpClientTerminal.DisconnectedText = ""
      End If


   End Sub

   ''' <summary>
   ''' Handle a got focus event.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Get focus for this UC before the focusable control is put into play.
   ''' </remarks>
   Private Sub MultilabelConnectTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultilabelConnectTo.Enter
      OnControlFocusedOrActivated()
   End Sub

   ''' <summary>
   ''' Handle a got focus event.
   ''' </summary>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Get focus for this UC before the focusable control is put into play.
   ''' </remarks>
   Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
      MyBase.OnGotFocus(e)
      OnControlFocusedOrActivated()
   End Sub

   ''' <summary>
   ''' Process the vent that tels us that a the AX control has changed its size.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' Need to adjust for the width or height of the virtual screen being smaller than the available screen.
   ''' </remarks>
   Private Sub PanelTerminal_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelTerminal.SizeChanged
      'Handle any size change.
      If Not (AxMsRdpClientTerminal Is Nothing) Then
         SetAxControlSize()
      End If
   End Sub


#End Region

#Region "Routines in response to events from the MTSc AX control from Microsoft."

   ''' <summary>
   ''' Trigered when our RDP connection asynchronously makes a connection (after port scans, etc.,).  And then you find out what geometry the device desktop is.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub RDP_OnRemoteDesktopSizeChange(ByVal sender As Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
      _desktopSize.Width = e.width
      _desktopSize.Height = e.height

   End Sub

#Region "Event designators for DLG boxes."

   ''' <summary>
   ''' Required for issues with keyboard focus for dlg boxes on which no event can be regstered but will pop up.
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks>
   ''' 
   ''' </remarks>
   Private Sub RDP_OnAuthenticationWarningDisplayed(ByVal sender As Object, ByVal e As System.EventArgs)
      _isDialogOpen = True
      LabelConnecting.Text = "Connection warning - See pop-up message box"
      ' Cancel stays disabled while the pop-up is open. SetFocusToMeNow asks the parent to bring
      ' this tab forward so the pop-up can take keyboard focus.
      ButtonCancelConnection.Enabled = False
      RaiseEvent SetFocusToMeNow(Me, EventArgs.Empty)
   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e.Name"></param>
   ''' <remarks></remarks>
   Private Sub RDP_OnWarning(ByVal sender As Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnWarningEvent)
      _isDialogOpen = True
      LabelConnecting.Text = "Connection warning - See pop-up message box"
      ButtonCancelConnection.Enabled = False
      RaiseEvent SetFocusToMeNow(Me, EventArgs.Empty)
   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e.Name"></param>
   ''' <remarks></remarks>
   Private Sub RDP_OnFatalError(ByVal sender As Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnFatalErrorEvent)
      ' A fatal error ends both the pre-connect and dialog states. The cancel button is disabled
      ' because there is nothing left to cancel.
      _isDialogOpen = False
      _isPreConnecting = False
      ButtonCancelConnection.Enabled = False
      RaiseEvent SetFocusToMeNow(Me, EventArgs.Empty)
   End Sub
#End Region

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e"></param>
   ''' <remarks></remarks>
   Private Sub RDP_OnConnecting(ByVal sender As Object, ByVal e As System.EventArgs)

      _isDialogOpen = False
      _connectionState = RDPProp.Enums.RDPConnectionState.Connecting
      _isPreConnecting = False
      SetAxControlSize()

      Dim tsCommand As New RDPControlEventArgs_RequestTitleBarStyles
      ' Title fields come from the stored connection properties, not from the text boxes, so edits
      ' made while connecting do not show up in the title.
      Dim titleFields As New RDPProp.TitleXlate.TitleData(_lastAXConnectionProperties.FavoriteName, _lastAXConnectionProperties.ServerName, _lastAXConnectionProperties.UserName, _lastAXConnectionProperties.RDPPort, _lastAXConnectionProperties.AuthenticationLevel)

      ConnectingAnimationStart(_lastAXConnectionProperties.ServerName)

      ' The parent fills tsCommand during this event, so Parse must come after it. Connecting uses
      ' the Connecting template, and OnConnected uses Connected.
      RaiseEvent RequestTitleBarStyles(Me, tsCommand)
      RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(tsCommand.Connecting, titleFields, tsCommand.MaxLength)))

      RaiseEvent ConnectionStateChanged(Me, New RDPControlEventArgs_ConnectionStateChanged(RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates.Connecting))

      UpdateToolStripAndMenus(True)

   End Sub

   ''' <summary>
   ''' 
   ''' </summary>
   ''' <param name="sender"></param>
   ''' <param name="e.Name"></param>
   ''' <remarks></remarks>
   Private Sub RDP_OnConnected(ByVal sender As Object, ByVal e As System.EventArgs)
      _isDialogOpen = False

      Dim tsCommand As New RDPControlEventArgs_RequestTitleBarStyles
      Dim titleFields As New RDPProp.TitleXlate.TitleData(_lastAXConnectionProperties.FavoriteName, _lastAXConnectionProperties.ServerName, _lastAXConnectionProperties.UserName, _lastAXConnectionProperties.RDPPort, _lastAXConnectionProperties.AuthenticationLevel)
      Dim miscSettings As New RDPControlEventArgs_RequestMiscApplicationSettings
      Dim inputFocus As New RDPControlEventArgs_DoIHaveInputFocus

      'Notify that the connection to the RDP terminal device is made.
      ConnectingAnimationStop()

      PanelTerminal.BackColor = SystemColors.ControlDark
      ' Resets the retry count so that a later drop starts its redial attempts from the beginning.
      _redialCurrentRetry = 0
      SetAxControlSize()

      ' The cover panel and the "connect to" label are hidden before the ActiveX control is shown
      ' and brought to the front.
      PanelCoverAxControl.Visible = False
      PanelCoverAxControl.Enabled = False
      PanelCoverAxControl.SendToBack()
      MultilabelConnectTo.Visible = False
      MultilabelConnectTo.Enabled = False

      AxMsRdpClientTerminal.Enabled = True
      AxMsRdpClientTerminal.Visible = True
      AxMsRdpClientTerminal.BringToFront()

      _hasEverConnected = True
      _timeConnected = Date.Now
      _connectionState = RDPProp.Enums.RDPConnectionState.Connected
      _isPreConnecting = False
      _isAutoReconnecting = False

      RaiseEvent RequestMiscApplicationSettings(Me, miscSettings)
      ' Focus is taken only if the host application allows it.
      If miscSettings.MayIStealFocusAfterConnecting Then
         RaiseEvent SetFocusToMeNow(Me, EventArgs.Empty)
      End If

      RaiseEvent RequestTitleBarStyles(Me, tsCommand)
      RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(tsCommand.Connected, titleFields, tsCommand.MaxLength)))

      RaiseEvent ConnectionStateChanged(Me, New RDPControlEventArgs_ConnectionStateChanged(RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates.Connected))
      ' The MRU entry is the combo box text as typed, not ServerName from the stored properties.
      RaiseEvent AddToMRUServers(Me, New RDPControlEventArgs_AddToMRUServers(Me.ComboBoxComputer.Text))

      RaiseEvent DoIHaveInputFocus(Me, inputFocus)
      ' The ActiveX control is focused only when the parent reports that this control currently
      ' holds input focus.
      If inputFocus.DoIHaveInputFocus Then
         AxMsRdpClientTerminal.Focus()
      End If

      UpdateToolStripAndMenus(True)


   End Sub

#End Region

End Class

#End Region
