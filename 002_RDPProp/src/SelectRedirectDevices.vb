Imports System.Collections.Specialized

Public Class SelectRedirectDevices
    ''' <summary>
    ''' Device IDs supplied by the caller; when the collection is empty, every row, including the
    ''' dynamic one, starts checked.
    ''' </summary>
    Private _preSelectedDevices As New StringCollection
    ''' <summary>
    ''' Filled only when OK is pressed, with the trimmed, lowercased IDs of checked rows; it stays
    ''' empty when the all-devices box is checked.
    ''' </summary>
    Private _deviceSelection As New StringCollection
    Private _deviceList As DeviceInfo()
    ''' <summary>
    ''' After OK this is True when the all-devices box is checked or at least one row is checked;
    ''' Cancel leaves it False.
    ''' </summary>
    Private _anySelected As Boolean = False

    Public Sub New(ByVal deviceList() As DeviceInfo)
        InitializeComponent()
        _deviceList = deviceList
    End Sub

    Public Sub New(ByVal deviceList() As DeviceInfo, ByVal selectedDevices As StringCollection)
        ' The entries are copied one by one into this form's own collection, so later changes to
        ' the caller's collection don't alter the preselection.
        Me.New(deviceList)
        _preSelectedDevices.Clear()
        Dim entry As String
        For Each entry In selectedDevices
            _preSelectedDevices.Add(entry)
        Next
    End Sub

    Private Sub SelectRedirectDevices_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Column 1 holds the ID used for matching and for the result; "----" is the dynamic row's
        ' ID, so a preselection containing "----" checks it, and OK reports "----" when that row
        ' is checked.
        Dim dynamicItem As New ListViewItem(New String() {"", "----", "Dynamic", "Devices added while connected"})
        Dim deviceI As DeviceInfo
        Dim listViewI As ListViewItem
        Dim preSelD As String
        For Each deviceI In _deviceList
            ListViewDrives.Items.Add(New ListViewItem(New String() {"", deviceI.ID, deviceI.Name, deviceI.Description}))
        Next
        ListViewDrives.Items.Add(dynamicItem)

        'check the items that are pre selected
        If _preSelectedDevices.Count <= 0 Then
            'all devices
            For Each listViewI In ListViewDrives.Items
                listViewI.Checked = True
            Next
            ' If the box was unchecked, setting it raises CheckedChanged, which disables the list
            ' and both links.
            CheckBoxAllDevices.Checked = True
        Else
            For Each listViewI In ListViewDrives.Items
                listViewI.Checked = False
                For Each preSelD In _preSelectedDevices
                    ' Matching ignores case and surrounding spaces, e.g. a stored " c: " checks a
                    ' row whose ID is "C:".
                    If preSelD.Trim.ToUpper = listViewI.SubItems(1).Text.Trim.ToUpper Then
                        listViewI.Checked = True
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only the enabled state and text colour change here; the rows keep their check marks, and
    ''' ButtonOK reads them only while this box is unchecked.
    ''' </summary>
    Private Sub CheckBoxAllDevices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxAllDevices.CheckedChanged
        If CheckBoxAllDevices.Checked Then
            ListViewDrives.Enabled = False
            ListViewDrives.ForeColor = System.Drawing.SystemColors.GrayText
            LinkLabelSelectAll.Enabled = False
            LinkLabelSelectNone.Enabled = False
        Else
            ListViewDrives.Enabled = True
            ListViewDrives.ForeColor = System.Drawing.SystemColors.WindowText
            LinkLabelSelectAll.Enabled = True
            LinkLabelSelectNone.Enabled = True
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim listViewI As ListViewItem
        ' Setting DialogResult before Close makes ShowDialog return OK; the caller then reads
        ' DeviceSelection and AnySelected.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        _anySelected = False
        _deviceSelection.Clear()
        If CheckBoxAllDevices.Checked = False Then
            For Each listViewI In ListViewDrives.Items
                If listViewI.Checked Then
                    ' IDs are stored lowercased, and the load step compares in uppercase, so a
                    ' saved selection passed back into the constructor still matches its rows.
                    _deviceSelection.Add(listViewI.SubItems(1).Text.Trim.ToLower)
                    _anySelected = True
                End If
            Next
        Else
            _anySelected = True
        End If
        Me.Close()
    End Sub

    Public ReadOnly Property DeviceSelection() As System.Collections.Specialized.StringCollection
        Get
            Return _deviceSelection
        End Get
    End Property

    Public ReadOnly Property AnySelected() As Boolean
        Get
            Return _anySelected
        End Get
    End Property

    ''' <summary>
    ''' One row's data: ID fills column 1 and is the match key, while Name and Description are only
    ''' shown.
    ''' </summary>
    Public Class DeviceInfo
        Public ID As String
        Public Name As String
        Public Description As String
    End Class


    ''' <summary>
    ''' Both link handlers change only the check marks; they are disabled while the all-devices box
    ''' is checked.
    ''' </summary>
    Private Sub LinkLabelSelectAll_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectAll.LinkClicked
        Dim listViewI As ListViewItem
        For Each listViewI In ListViewDrives.Items
            listViewI.Checked = True
        Next
    End Sub

    Private Sub LinkLabelSelectNone_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelectNone.LinkClicked
        Dim listViewI As ListViewItem
        For Each listViewI In ListViewDrives.Items
            listViewI.Checked = False
        Next
    End Sub

End Class
