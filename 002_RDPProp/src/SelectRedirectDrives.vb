' A dialog that lets the user choose drives to redirect and returns the choice as a string: "*"
' for all drives, otherwise upper-case drive letters, plus "%" for drives added while connected.
' The constructor that takes a string stores the incoming selection upper-cased. Load lists the
' drives, then checks rows to match that string. While Load enumerates drives, a second thread may
' show a please-wait form; the two threads coordinate only through _isLoading. ButtonOK rebuilds
' the string from the checked rows into DriveSelection, and ButtonCancel leaves it empty.
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading

Public Class SelectRedirectDrives

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' selectedDrives must not be Nothing, because ToUpper is called on it.
    ''' </summary>
    Public Sub New(ByVal selectedDrives As String)
        Me.New()
        _preSelectedDrives = selectedDrives.ToUpper
    End Sub

    Private Sub SelectRedirectDrives_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dynamicItem As New ListViewItem(New String() {"", "----", "Dynamic", "Drives added while connected"})
        ' Started before drive enumeration so the wait form can appear if enumeration is slow; a
        ' Thread can be started only once, so this relies on Load running once per instance.
        _pleaseWaitThread.Start()
        For Each d As IO.DriveInfo In My.Computer.FileSystem.Drives
            ' Keeps only bare drive roots such as "C:\" (3 characters).
            If d.RootDirectory.FullName.Length <= 3 Then
                Dim label As String = ""
                ' Reading VolumeLabel can throw, for example on a drive that is not ready; the row
                ' is still added with an empty label.
                Try
                    label = d.VolumeLabel
                Catch
                End Try
                Me.ListViewDrives.Items.Add(New ListViewItem(New String() {"", d.RootDirectory.FullName, DriveTypeString(d.DriveType), label}))
            End If

        Next
        Me.ListViewDrives.Items.Add(dynamicItem)
        ' An empty or "*" selection checks every row, including Dynamic, and turns on the
        ' all-drives box.
        If _preSelectedDrives = "" OrElse _preSelectedDrives.Contains("*") Then

            For Each item As ListViewItem In Me.ListViewDrives.Items
                item.Checked = True
            Next

            Me.CheckBoxAllDrives.Checked = True
        Else
            For Each item As ListViewItem In Me.ListViewDrives.Items
                If _preSelectedDrives.Contains(item.SubItems(1).Text.Substring(0, 1).ToUpper) Then
                    item.Checked = True
                Else
                    item.Checked = False
                End If
            Next
            If _preSelectedDrives.Contains("%") Then
                dynamicItem.Checked = True
            Else
                dynamicItem.Checked = False
            End If
        End If

        ' Ends the wait thread's loop, which then hides the wait form.
        _isLoading = False

    End Sub

    Private Function DriveTypeString(ByVal t As DriveType) As String
        Select Case t
            Case DriveType.CDRom
                Return "CD/DVD-ROM"
            Case DriveType.Fixed
                Return "Hard Drive"
            Case DriveType.Network
                Return "Network Drive"
            Case DriveType.Ram
                Return "RAM Drive"
            Case DriveType.Removable
                Return "Removable Drive"
            Case Else
                Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' When all drives is checked, the individual rows are greyed out but keep their check marks;
    ''' ButtonOK ignores them.
    ''' </summary>
    Private Sub CheckBoxAllDrives_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllDrives.CheckedChanged
        If Me.CheckBoxAllDrives.Checked Then
            Me.ListViewDrives.Enabled = False
            Me.ListViewDrives.ForeColor = SystemColors.GrayText
            Me.LinkLabelSelectAll.Enabled = False
            Me.LinkLabelSelectNone.Enabled = False

        Else
            Me.ListViewDrives.Enabled = True
            Me.ListViewDrives.ForeColor = SystemColors.WindowText
            Me.LinkLabelSelectAll.Enabled = True
            Me.LinkLabelSelectNone.Enabled = True

        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
        ' For example, the all-drives box gives "*"; checked rows C:\, D:\ and Dynamic give "CD%";
        ' no checked rows give "".
        If CheckBoxAllDrives.Checked Then
            _driveSelection = "*"

        Else
            _driveSelection = ""
            For Each item As ListViewItem In ListViewDrives.Items
                If item.Checked Then
                    ' The Dynamic row's drive column is "----", so its first character marks it.
                    If item.SubItems(1).Text.Substring(0, 1) = "-" Then
                        _driveSelection &= "%"
                    Else
                        _driveSelection &= item.SubItems(1).Text.Substring(0, 1).ToUpper
                    End If
                End If
            Next

        End If


        Me.Close()
    End Sub

    ''' <summary>
    ''' Empty until OK is clicked. An empty result passed back into the constructor is loaded as all
    ''' drives.
    ''' </summary>
    Public ReadOnly Property DriveSelection() As String
        Get
            Return _driveSelection
        End Get
    End Property

    Private _preSelectedDrives As String = ""
    Private _driveSelection As String = ""

    Private _pleaseWaitThread As New System.Threading.Thread(AddressOf DoPleaseWaitThread)

    ''' <summary>
    ''' Set on the UI thread and polled by the wait thread; it stays True from construction until
    ''' Load finishes.
    ''' </summary>
    Private _isLoading As Boolean = True
    ''' <summary>
    ''' Waits 500 ms so that fast loads show nothing. It then pumps this thread's messages every 5
    ''' ms so the wait form paints, until loading ends. On Error Resume Next ignores any failure
    ''' here.
    ''' </summary>
    Private Sub DoPleaseWaitThread()
        On Error Resume Next
        Dim pleaseWait As New PleaseWaitDriveEnumeration

        Thread.Sleep(500)
        If _isLoading Then pleaseWait.Show()
        While _isLoading
            Application.DoEvents()
            Thread.Sleep(5)
        End While
        pleaseWait.Hide()
        pleaseWait.Dispose()
    End Sub

    Private Sub LinkLabelSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectAll.LinkClicked
        For Each item As ListViewItem In ListViewDrives.Items
            item.Checked = True
        Next
    End Sub

    Private Sub LinkLabelSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectNone.LinkClicked
        For Each item As ListViewItem In ListViewDrives.Items
            item.Checked = False
        Next
    End Sub
End Class
