''' <summary>
''' Favourites menu entry for a folder, with a context menu that offers ways to open the folder's
''' immediate children.
''' </summary>
Public Class ToolStripMenuItem_Folder
    Inherits System.Windows.Forms.ToolStripMenuItem

#Region "   Component Members   "
    ''' <summary>
    ''' Context menu shown by both the Apps key and a right-click; it is created in the components
    ''' container, and its first entry is a disabled label holding the folder name.
    ''' </summary>
    Friend WithEvents ContextMenuStripFavorite As System.Windows.Forms.ContextMenuStrip
    Private components As System.ComponentModel.IContainer
    Friend WithEvents LabelToolStripMenuItem As RDPFavorites.ToolStripMenuItem_BlackEnabled
    Friend WithEvents OpenInNewTabInActiveTabPaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenInNewTabPaneToTheRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabPaneToTheLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabPaneAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabPaneBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
#End Region

#Region "   Private Members   "

    ''' <summary>
    ''' Handed unchanged to every EventArgsLaunchFolder this item raises; it is never parsed or
    ''' decoded here.
    ''' </summary>
    Private _encodedFolderPath As String = ""


    Private _ignoreNextVisibilityChange As Boolean = False
#End Region

#Region "   Events   "
    ''' <summary>
    ''' Raised only from the context menu items, with the chosen placement.
    ''' </summary>
    Public Event Click_LaunchFolder(ByVal sender As System.Object, ByVal e As EventArgsLaunchFolder)
    ''' <summary>
    ''' Raised whenever the context menu is shown. Its placement is always NewTabInActivePane.
    ''' </summary>
    Public Event Click_ContextMenuOpened(ByVal sender As System.Object, ByVal e As EventArgsLaunchFolder)
#End Region

#Region "   Constructor   "
    ''' <summary>
    ''' The same name becomes both the visible Text and the Name, while the label gets the "Folder:
    ''' " prefix.
    ''' </summary>
    Public Sub New(ByVal newEncodedFolderPath As String, ByVal name As String)
        MyBase.Text = name
        Me.Name = name
        ' Must run before LabelToolStripMenuItem is used below, since that field is Nothing until
        ' now.
        Me.InitializeComponent()
        _encodedFolderPath = newEncodedFolderPath

        ' Same format as the FolderName setter, so a later rename keeps the label consistent, e.g.
        ' name "Servers" shows "Folder: Servers".
        Me.LabelToolStripMenuItem.Text = "Folder: " + name

    End Sub
#End Region

#Region " Mouse Keyboard Support "


    'Keyboard menu support
    Protected Overrides Function ProcessCmdKey(ByRef m As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean


        ' Only the Apps (context-menu) key opens the menu from the keyboard; all other keys take
        ' the normal path below.
        If keyData = Windows.Forms.Keys.Apps Then

            ' IIf returns Object, hence the CType back to Point. With no parent the menu opens at
            ' (20, 20); otherwise it opens at the parent strip's location.
            Dim point As Point = CType(IIf(Me.Parent IsNot Nothing, Me.Parent.Location, New Point(20, 20)), Point)
            Me.ContextMenuStripFavorite.Show(point)
            Me.ContextMenuStripFavorite.Focus()

            ' Closes this item's own drop-down so only the context menu stays open.
            Me.HideDropDown()


            ' The third argument is True only on this keyboard path and False on the mouse path.
            RaiseEvent Click_ContextMenuOpened(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewTabInActivePane, True))
            ' Returning True marks the Apps key as handled, so the base class never sees it.
            Return True
        Else
            ' Passing other keys to the base keeps arrow, Enter and Escape navigation working for
            ' this item.
            Return MyBase.ProcessCmdKey(m, keyData)
        End If


    End Function


    'Mouse menu support
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Base handling runs first, so a right-click still gets normal mouse-up processing.
        MyBase.OnMouseUp(e)
        ' Only the right button opens the context menu; other buttons get just the base handling
        ' above.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Control.MousePosition is in screen coordinates, which Show expects here.
            Me.ContextMenuStripFavorite.Show(Control.MousePosition)
            ' Raised after Show, so handlers run while the context menu is already visible; the
            ' third argument is False here.
            RaiseEvent Click_ContextMenuOpened(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewTabInActivePane, False))
        End If
    End Sub

#End Region

#Region "Component Designer generated code"

    ''' <summary>
    ''' Each of the five menu handlers follows the same pattern: hide the menu, then raise
    ''' Click_LaunchFolder with the stored path, the placement that matches the item, and False as
    ''' the third argument.
    ''' </summary>
    Private Sub OpenInNewTabInActiveTabPaneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInNewTabInActiveTabPaneToolStripMenuItem.Click
        ' The menu is hidden before the event is raised, so it is already closed while handlers
        ' run.
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFolder(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewTabInActivePane, False))
    End Sub


    ''' <summary>
    ''' Right-pane placement; only the RDPOpenWhere value differs from the active-pane handler.
    ''' </summary>
    Private Sub OpenInNewTabPaneToTheRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneToTheRightToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFolder(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewPaneToTheRight, False))

    End Sub

    ''' <summary>
    ''' Left-pane placement.
    ''' </summary>
    Private Sub OpenInNewTabPaneToTheLeftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneToTheLeftToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFolder(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewPaneToTheLeft, False))

    End Sub

    ''' <summary>
    ''' Pane-above placement.
    ''' </summary>
    Private Sub OpenInNewTabPaneAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneAboveToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFolder(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewPaneAbove, False))
    End Sub

    ''' <summary>
    ''' Pane-below placement.
    ''' </summary>
    Private Sub OpenInNewTabPaneBelowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenInNewTabPaneBelowToolStripMenuItem.Click
        Me.ContextMenuStripFavorite.Hide()
        RaiseEvent Click_LaunchFolder(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewPaneBelow, False))
    End Sub


#End Region

#Region " Accessors "
    ''' <summary>
    ''' Setting this changes the path carried by later events but leaves the label and Text
    ''' unchanged.
    ''' </summary>
    Public Property EncodedFolderPath() As String
        Get
            Return Me._encodedFolderPath
        End Get
        Set(ByVal Value As String)
            Me._encodedFolderPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only. It rewrites only the context-menu label, not this item's Text or Name, so the
    ''' menu entry keeps its original caption.
    ''' </summary>
    Public WriteOnly Property FolderName() As String
        Set(ByVal Value As String)
            Me.LabelToolStripMenuItem.Text = "Folder: " + Value
        End Set
    End Property
#End Region
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ContextMenuStripFavorite = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LabelToolStripMenuItem = New RDPFavorites.ToolStripMenuItem_BlackEnabled
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenInNewTabInActiveTabPaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.OpenInNewTabPaneToTheRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenInNewTabPaneToTheLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenInNewTabPaneAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenInNewTabPaneBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStripFavorite.SuspendLayout()
        '
        'ContextMenuStripFavorite
        '
        Me.ContextMenuStripFavorite.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelToolStripMenuItem, Me.ToolStripSeparator1, Me.OpenInNewTabInActiveTabPaneToolStripMenuItem, Me.ToolStripSeparator7, Me.OpenInNewTabPaneToTheRightToolStripMenuItem, Me.OpenInNewTabPaneToTheLeftToolStripMenuItem, Me.OpenInNewTabPaneAboveToolStripMenuItem, Me.OpenInNewTabPaneBelowToolStripMenuItem})
        Me.ContextMenuStripFavorite.Name = "ContextMenuStripFavorite"
        Me.ContextMenuStripFavorite.ShowImageMargin = False
        Me.ContextMenuStripFavorite.Size = New System.Drawing.Size(343, 148)
        '
        'LabelToolStripMenuItem
        '
        Me.LabelToolStripMenuItem.Enabled = False
        Me.LabelToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelToolStripMenuItem.Name = "LabelToolStripMenuItem"
        Me.LabelToolStripMenuItem.Size = New System.Drawing.Size(342, 22)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(339, 6)
        '
        'OpenInNewTabInActiveTabPaneToolStripMenuItem
        '
        Me.OpenInNewTabInActiveTabPaneToolStripMenuItem.Name = "OpenInNewTabInActiveTabPaneToolStripMenuItem"
        Me.OpenInNewTabInActiveTabPaneToolStripMenuItem.Size = New System.Drawing.Size(342, 22)
        Me.OpenInNewTabInActiveTabPaneToolStripMenuItem.Text = "Open Immediate Children in &New Tab(s) in Active Tab Pane"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(339, 6)
        '
        'OpenInNewTabPaneToTheRightToolStripMenuItem
        '
        Me.OpenInNewTabPaneToTheRightToolStripMenuItem.Name = "OpenInNewTabPaneToTheRightToolStripMenuItem"
        Me.OpenInNewTabPaneToTheRightToolStripMenuItem.Size = New System.Drawing.Size(342, 22)
        Me.OpenInNewTabPaneToTheRightToolStripMenuItem.Text = "Open Immediate Children in New Tab Pane to the &Right"
        '
        'OpenInNewTabPaneToTheLeftToolStripMenuItem
        '
        Me.OpenInNewTabPaneToTheLeftToolStripMenuItem.Name = "OpenInNewTabPaneToTheLeftToolStripMenuItem"
        Me.OpenInNewTabPaneToTheLeftToolStripMenuItem.Size = New System.Drawing.Size(342, 22)
        Me.OpenInNewTabPaneToTheLeftToolStripMenuItem.Text = "Open Immediate Children in New Tab Pane to the &Left"
        '
        'OpenInNewTabPaneAboveToolStripMenuItem
        '
        Me.OpenInNewTabPaneAboveToolStripMenuItem.Name = "OpenInNewTabPaneAboveToolStripMenuItem"
        Me.OpenInNewTabPaneAboveToolStripMenuItem.Size = New System.Drawing.Size(342, 22)
        Me.OpenInNewTabPaneAboveToolStripMenuItem.Text = "Open Immediate Children in New Tab Pane &Above"
        '
        'OpenInNewTabPaneBelowToolStripMenuItem
        '
        Me.OpenInNewTabPaneBelowToolStripMenuItem.Name = "OpenInNewTabPaneBelowToolStripMenuItem"
        Me.OpenInNewTabPaneBelowToolStripMenuItem.Size = New System.Drawing.Size(342, 22)
        Me.OpenInNewTabPaneBelowToolStripMenuItem.Text = "Open Immediate Children in New Tab Pane &Below"
        Me.ContextMenuStripFavorite.ResumeLayout(False)

    End Sub

End Class
