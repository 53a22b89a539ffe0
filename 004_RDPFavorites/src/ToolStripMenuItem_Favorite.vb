Imports RDPProp

''' <summary>
''' Menu item for one saved connection. It reports launches through events and never opens a
''' connection itself.
''' </summary>
Public Class ToolStripMenuItem_Favorite


    Inherits System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Backing store for FavoriteProperties. Only the property setter writes it, and every launch
    ''' and menu event hands this same object to its handlers through EventArgsLaunchFavorite.
    ''' </summary>
    Private _favoriteProperties As RDPConnectionProperties = Nothing
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Placement menu for this favorite. It belongs to the components container built in
    ''' InitializeComponent. ProcessCmdKey and OnMouseUp show it, and each placement handler hides
    ''' it.
    ''' </summary>
    Friend WithEvents ContextMenuStripFavorite As System.Windows.Forms.ContextMenuStrip
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Header line at the top of the placement menu. InitializeComponent disables it, so it cannot
    ''' be clicked, and no handler is attached to it here.
    ''' </summary>
    Friend WithEvents LabelToolStripMenuItem As Global.RDPFavorites.ToolStripMenuItem_BlackEnabled
    Friend WithEvents OpenInActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabInActiveTabPaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenInNewTabPaneToTheRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabPaneToTheLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabPaneAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabPaneBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenInADetachedFloatingWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

#End Region
    ''' <summary>
    ''' The item and its menu header show the name differently. For a FavoriteName of "Server1",
    ''' this item reads "Server1" and the header reads "Favorite: Server1".
    ''' </summary>
    Public Sub New(ByVal newProp As RDPConnectionProperties)
        MyBase.New()

        InitializeComponent()
        ' newProp must not be Nothing: the setter and the label line below both read FavoriteName
        ' from it.
        Me.FavoriteProperties = newProp

        ' This must follow InitializeComponent, which creates the label item.
        Me.LabelToolStripMenuItem.Text = "Favorite: " & newProp.FavoriteName
    End Sub

    ''' <summary>
    ''' Raised with the chosen placement when the item or an entry of its context menu is clicked.
    ''' </summary>
    Public Event Click_LaunchFavorite(ByVal sender As Object, ByVal e As EventArgsLaunchFavorite)
    ''' <summary>
    ''' Raised after the placement menu is shown. It always carries the Default placement.
    ''' </summary>
    Public Event Click_ContextMenuOpened(ByVal sender As Object, ByVal e As EventArgsLaunchFavorite)
    Dim _ignoreNextVisibilityChange As Boolean = False

    ''' <summary>
    ''' MyBase.OnClick runs first, so ordinary Click subscribers are notified before
    ''' Click_LaunchFavorite is raised.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)

        ' A plain click always launches with the Default placement and leaves the choice of target
        ' to the handler.
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.Default, False))
    End Sub
    ''' <summary>
    ''' keyData includes modifier bits. Only the bare menu key matches, so Shift+Apps falls through
    ''' to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef m As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If (keyData = Keys.Apps) Then

            ' A keypress has no mouse position, so the menu is anchored at the parent strip's
            ' location.
            Dim tLocation As Point = IIf(Me.Parent Is Nothing = False, Me.Parent.Location, New Point(20, 20))
            ' ContextMenuStrip.Show does not block, so the steps below run while the menu is open.
            Me.ContextMenuStripFavorite.Show(tLocation)
            ' Focus moves keyboard input into the menu, so arrow keys and the mnemonics set in
            ' InitializeComponent work there. For example, O picks Open in Active Tab.
            Me.ContextMenuStripFavorite.Focus()
            ' Closes this item's own drop-down, if one is open, so only the placement menu remains
            ' visible.
            Me.HideDropDown()
            ' The last argument is True only on this keyboard path and False on the right-click
            ' path, so handlers can tell the two apart.
            RaiseEvent Click_ContextMenuOpened(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.Default, True))
            ' Returning True consumes the menu key so the base class does not also handle it.
            Return True
        End If

        ' Any key other than the bare menu key goes through the base handling unchanged.
        Return MyBase.ProcessCmdKey(m, keyData)
    End Function

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)

        ' Only the right button opens the placement menu here. Other buttons only get the base
        ' mouse-up handling.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Control.MousePosition is in screen coordinates, which is what Show(Point) expects.
            ContextMenuStripFavorite.Show(Control.MousePosition())
            ' Show has already returned, so handlers of this event run while the menu is visible.
            RaiseEvent Click_ContextMenuOpened(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.Default, False))
        End If
    End Sub

    ''' <summary>
    ''' All six placement handlers follow the same hide-then-raise pattern. A new placement needs a
    ''' menu item, an entry in the AddRange list in InitializeComponent and a handler shaped like
    ''' these.
    ''' </summary>
    Private Sub OpenInActiveTabToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInActiveTabToolStripMenuItem.Click
        ' The context menu is closed before the event is raised, so it is already gone when the
        ' launch handler runs.
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.ActiveTab, False))
    End Sub

    ''' <summary>
    ''' This entry keeps the launch in the active pane but uses a new tab, unlike the entry above,
    ''' which reuses the active tab.
    ''' </summary>
    Private Sub OpenInNewTabInActiveTabPaneToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInNewTabInActiveTabPaneToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePane, False))
    End Sub

    ''' <summary>
    ''' This entry and the three below it each ask for a new pane on one side of the current layout.
    ''' Only the RDPOpenWhere value differs between them.
    ''' </summary>
    Private Sub OpenInNewTabPaneToTheRightToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneToTheRightToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.NewPaneToTheRight, False))
    End Sub

    Private Sub OpenInNewTabPaneToTheLeftToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneToTheLeftToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.NewPaneToTheLeft, False))
    End Sub

    Private Sub OpenInNewTabPaneAboveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneAboveToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.NewPaneAbove, False))
    End Sub

    Private Sub OpenInNewTabPaneBelowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneBelowToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.NewPaneBelow, False))
    End Sub

    ''' <summary>
    ''' This entry sits alone after the last separator, as the final item of the placement menu.
    ''' </summary>
    Private Sub OpenInADetachedFloatingWindowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenInADetachedFloatingWindowToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(Me.FavoriteProperties, EventArgsLaunchFavorite.RDPOpenWhere.Detached, False))

    End Sub

    ''' <summary>
    ''' Reassigning this later updates the item's own Text. The menu header keeps the text the
    ''' constructor gave it.
    ''' </summary>
    Public Property FavoriteProperties() As RDPConnectionProperties
        Get
            ' Returns whatever the setter last stored. No copy is made, so changes made through
            ' the returned object are seen by every later event.
            Return _favoriteProperties
        End Get
        Set(ByVal value As RDPConnectionProperties)
            ' The field is written before FavoriteName is read. If Nothing is assigned, the field
            ' is already Nothing when the next line throws.
            Me._favoriteProperties = value
            ' Text always follows FavoriteName, so assigning Nothing here throws.
            Me.Text = _favoriteProperties.FavoriteName
        End Set
    End Property

    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Me.ContextMenuStripFavorite = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.LabelToolStripMenuItem = New Global.RDPFavorites.ToolStripMenuItem_BlackEnabled
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
    Me.OpenInActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OpenInNewTabInActiveTabPaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
    Me.OpenInNewTabPaneToTheRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OpenInNewTabPaneToTheLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OpenInNewTabPaneAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OpenInNewTabPaneBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.OpenInADetachedFloatingWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
    Me.ContextMenuStripFavorite.SuspendLayout()
    Me.ContextMenuStripFavorite.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelToolStripMenuItem, Me.ToolStripSeparator1, Me.OpenInActiveTabToolStripMenuItem, Me.OpenInNewTabInActiveTabPaneToolStripMenuItem, Me.ToolStripSeparator7, Me.OpenInNewTabPaneToTheRightToolStripMenuItem, Me.OpenInNewTabPaneToTheLeftToolStripMenuItem, Me.OpenInNewTabPaneAboveToolStripMenuItem, Me.OpenInNewTabPaneBelowToolStripMenuItem, Me.ToolStripSeparator2, Me.OpenInADetachedFloatingWindowToolStripMenuItem})
    Me.ContextMenuStripFavorite.Name = "ContextMenuStripFavorite"
    Me.ContextMenuStripFavorite.ShowImageMargin = False
    Me.ContextMenuStripFavorite.Size = New System.Drawing.Size(246, 192)
    '
    'LabelToolStripMenuItem
    '
    Me.LabelToolStripMenuItem.Enabled = False
    Me.LabelToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.LabelToolStripMenuItem.Name = "LabelToolStripMenuItem"
    Me.LabelToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(242, 6)
    '
    'OpenInActiveTabToolStripMenuItem
    '
    Me.OpenInActiveTabToolStripMenuItem.Name = "OpenInActiveTabToolStripMenuItem"
    Me.OpenInActiveTabToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInActiveTabToolStripMenuItem.Text = "&Open in Active Tab"
    '
    'OpenInNewTabInActiveTabPaneToolStripMenuItem
    '
    Me.OpenInNewTabInActiveTabPaneToolStripMenuItem.Name = "OpenInNewTabInActiveTabPaneToolStripMenuItem"
    Me.OpenInNewTabInActiveTabPaneToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInNewTabInActiveTabPaneToolStripMenuItem.Text = "Open in &New Tab in Active Tab Pane"
    '
    'ToolStripSeparator7
    '
    Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
    Me.ToolStripSeparator7.Size = New System.Drawing.Size(242, 6)
    '
    'OpenInNewTabPaneToTheRightToolStripMenuItem
    '
    Me.OpenInNewTabPaneToTheRightToolStripMenuItem.Name = "OpenInNewTabPaneToTheRightToolStripMenuItem"
    Me.OpenInNewTabPaneToTheRightToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInNewTabPaneToTheRightToolStripMenuItem.Text = "Open in New Tab Pane to the &Right"
    '
    'OpenInNewTabPaneToTheLeftToolStripMenuItem
    '
    Me.OpenInNewTabPaneToTheLeftToolStripMenuItem.Name = "OpenInNewTabPaneToTheLeftToolStripMenuItem"
    Me.OpenInNewTabPaneToTheLeftToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInNewTabPaneToTheLeftToolStripMenuItem.Text = "Open in New Tab Pane to the &Left"
    '
    'OpenInNewTabPaneAboveToolStripMenuItem
    '
    Me.OpenInNewTabPaneAboveToolStripMenuItem.Name = "OpenInNewTabPaneAboveToolStripMenuItem"
    Me.OpenInNewTabPaneAboveToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInNewTabPaneAboveToolStripMenuItem.Text = "Open in New Tab Pane &Above"
    '
    'OpenInNewTabPaneBelowToolStripMenuItem
    '
    Me.OpenInNewTabPaneBelowToolStripMenuItem.Name = "OpenInNewTabPaneBelowToolStripMenuItem"
    Me.OpenInNewTabPaneBelowToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInNewTabPaneBelowToolStripMenuItem.Text = "Open in New Tab Pane &Below"
    '
    'OpenInADetachedFloatingWindowToolStripMenuItem
    '
    Me.OpenInADetachedFloatingWindowToolStripMenuItem.Name = "OpenInADetachedFloatingWindowToolStripMenuItem"
    Me.OpenInADetachedFloatingWindowToolStripMenuItem.Size = New System.Drawing.Size(245, 22)
    Me.OpenInADetachedFloatingWindowToolStripMenuItem.Text = "Open in a &Detached (Floating) Window"
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 6)
    Me.ContextMenuStripFavorite.ResumeLayout(False)

  End Sub

End Class
