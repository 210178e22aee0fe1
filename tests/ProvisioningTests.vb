''' <summary>
''' Drives the GPS provisioning form against an OfficeServer. A known key fills in the device name,
''' sync address, sample and upload intervals and one sync source, and saves them. An unknown key
''' shows an error and leaves the settings as they were. Provision returns the form's error label,
''' which also carries the success message.
''' </summary>
Public Class ProvisioningTests

    Private Shared Function Provision(ByVal strKey As String) As String
        Using frmProvisioning As New frmSettingsGpsProvisioning
            frmProvisioning.Show()
            frmProvisioning.txtProvisioningKey.Text = strKey
            ' AnswerDialogs presses the default button on any message box the click opens, so the
            ' test does not block on it.
            AnswerDialogs(Sub() frmProvisioning.butProvision.PerformClick())
            Return frmProvisioning.lblError.Text
        End Using
    End Function

    <Fact>
    Public Sub AKnownKey_FillsAndSavesTheSettings()
        Using objServer As New OfficeServer
            g_objSettings = New clsSettings With {.GpsValtatiaApiUrl = objServer.Url}

            Assert.Equal("Provisioning successful.", Provision("PROVISION-1"))

            Assert.NotEqual(Guid.Empty, g_objSettings.GpsDeviceID)
            Assert.Equal({"Handheld 1", objServer.Url}, {g_objSettings.DeviceName, g_objSettings.SyncAddress})
            Assert.Equal({TimeSpan.FromSeconds(30), TimeSpan.FromSeconds(120)}, {g_objSettings.GpsSampleInterval, g_objSettings.GpsUploadInterval})
            Assert.Equal("AA", Assert.Single(g_objSettings.SyncSources).Prefix)
            ' Reading the file back shows the password was saved and not only held in memory.
            Assert.Equal(g_objSettings.GpsDevicePassword, clsSettings.LoadSettings().GpsDevicePassword)
            ' Removed so the saved settings do not carry into later tests.
            File.Delete(clsSettings.SettingsFile)
        End Using
    End Sub

    <Fact>
    Public Sub AnUnknownKey_ShowsTheError_AndLeavesTheSettings()
        Using objServer As New OfficeServer
            g_objSettings = New clsSettings With {.GpsValtatiaApiUrl = objServer.Url, .DeviceName = "Van 4"}

            Assert.Contains("Unknown provisioning key.", Provision("NO-SUCH-KEY"))

            ' An empty GUID shows that no device ID was assigned.
            Assert.Equal(Guid.Empty, g_objSettings.GpsDeviceID)
            Assert.Equal("Van 4", g_objSettings.DeviceName)
            Assert.Empty(g_objSettings.SyncSources)
        End Using
    End Sub

End Class
