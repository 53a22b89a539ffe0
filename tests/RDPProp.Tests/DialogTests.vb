Imports System.Collections.Specialized
Imports RDPProp

Public Class DialogTests
    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub P7_SelectDrivesReturnsTheCheckedDrives()
        Dim f As New SelectRedirectDrives("%")
        ' The form is shown so its controls exist and its OK button can be clicked.
        f.Show()
        Click(f, "ButtonOK")
        ' With nothing changed, the drive selection given to the constructor comes back as is.
        Assert.Equal("%", f.DriveSelection)
        Assert.Equal(DialogResult.OK, f.DialogResult)
    End Sub

    <Fact>
    Public Sub P8_SelectDevicesReturnsTheCheckedDevices()
        Dim devices = {New SelectRedirectDevices.DeviceInfo With {.ID = "USB1", .Name = "Stick"},
                       New SelectRedirectDevices.DeviceInfo With {.ID = "Cam2", .Name = "Camera"}}
        ' The preselected "cam2 " matches device Cam2 despite the case and the trailing space, and
        ' comes back trimmed as "cam2".
        Dim f As New SelectRedirectDevices(devices, New StringCollection From {"cam2 "})
        f.Show()
        Click(f, "ButtonOK")
        Assert.True(f.AnySelected)
        Assert.Equal({"cam2"}, f.DeviceSelection.Cast(Of String))
    End Sub

    <Fact>
    Public Sub P9_EditServerAndRemoveDefaultsOpen()
        For Each f As Form In {New EditServer, New RemoveDefaults}
            f.Show()
            Assert.True(f.Visible)
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub P10_AboutShowsVersionAndOKCloses()
        Dim f As New About
        f.Show()
        Dim v = GetType(About).Assembly.GetName.Version
        Assert.Contains("Version " & v.ToString, f.Controls.Find("LabelVersion", True)(0).Text)
        Click(f, "ButtonOK")
        ' OK closes the About form and disposes it.
        Assert.True(f.IsDisposed)
    End Sub
End Class
