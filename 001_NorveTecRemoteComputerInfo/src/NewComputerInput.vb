''' <summary>
''' A dialog that collects a computer name, port and optional alternate credentials, which the
''' second constructor can prefill. On Vista with UAC enabled, it hides the username and password
''' fields behind a mask panel and turns the checkbox into an elevation choice, which it disables if
''' the process is already elevated. Ticking the checkbox enables or disables the credential fields.
''' OK and Cancel set DialogResult and close the form. When asked to focus the username, Load starts
''' a timer whose first tick focuses that box.
''' </summary>
Public Class NewComputerInput

    ''' <summary>
    ''' Set only by the second constructor and read in Load.
    ''' </summary>
    Private _focusToUsername As Boolean = False

    Public Sub New()
        InitializeComponent()
        Me.LabelCurrentUser.Text = "Current User: " & My.User.CurrentPrincipal.Identity.Name
    End Sub

    Public Sub New( _
        ByVal server As String, _
        Optional ByVal port As Integer = 3389, _
        Optional ByVal useAltCred As Boolean = False, _
        Optional ByVal username As String = "", _
        Optional ByVal password As String = "", _
        Optional ByVal titleBar As String = "", _
        Optional ByVal focusToUsername As Boolean = False)
        ' Chaining to the first constructor runs InitializeComponent before any control below is
        ' touched.
        Me.New()

        If titleBar <> "" Then Me.Text = titleBar

        Me.TextBoxComputerName.Text = server
        ' NumericUpDown raises ArgumentOutOfRangeException if port lies outside the control's
        ' Minimum to Maximum range.
        Me.NumericUpDownPort.Value = port
        ' If this changes the box's state, CheckedChanged runs and sets the credential fields'
        ' Enabled state to match.
        Me.CheckBoxAltCred.Checked = useAltCred
        Me.TextBoxUsername.Text = username
        Me.TextBoxPassword.Text = password
        Me._focusToUsername = focusToUsername

        ' A Vista.UACDetectException from detection is swallowed, which leaves the normal
        ' credential layout in place.
        Try
            If Vista.DetectUAC.IsVista AndAlso Vista.DetectUAC.IsUACEnabled Then

                Me.PanelVistaMask.BringToFront()
                Me.PanelVistaMask.Visible = True
                Me.PanelVistaMask.Enabled = True

                Me.TextBoxUsername.Enabled = False
                Me.TextBoxUsername.Visible = False
                Me.TextBoxPassword.Enabled = False
                Me.TextBoxPassword.Visible = False
                Me.LabelUsername.Enabled = False
                Me.LabelUsername.Visible = False
                Me.LabelPassword.Enabled = False
                Me.LabelPassword.Visible = False

                Me.CheckBoxAltCred.Text = "&Elevate to an administrator account (UAC)"

                ' When already elevated, the box is unchecked and locked, because another
                ' administrator account needs a restart.
                If Vista.DetectUAC.IsElevated Then
                    Me.CheckBoxAltCred.Enabled = False
                    Me.CheckBoxAltCred.Checked = False
                    Me.LabelVistaMask.Text = "You are currently running under an elevated account under Vista using UAC.  If you wish you use a different administrator account, you must close and re-open Remote Computer Information."
                End If
            End If
        Catch ex As Vista.UACDetectException
        End Try
    End Sub

    Public Sub NewComputerInput_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If Me._focusToUsername Then
            ' Focus is deferred to a timer tick because a control cannot take focus before the
            ' form is visible.
            Me.TimerFocusNow.Start()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckBoxAltCred_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAltCred.CheckedChanged
        Me.LabelUsername.Enabled = Me.CheckBoxAltCred.Checked
        Me.LabelPassword.Enabled = Me.CheckBoxAltCred.Checked
        Me.TextBoxUsername.Enabled = Me.CheckBoxAltCred.Checked
        Me.TextBoxPassword.Enabled = Me.CheckBoxAltCred.Checked
    End Sub

    Private Sub TimerFocusNow_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFocusNow.Tick
        ' Stopping first makes the focus happen on one tick only.
        Me.TimerFocusNow.Stop()
        Me.TextBoxUsername.Focus()
    End Sub
End Class
