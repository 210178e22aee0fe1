' Provisions this device against the GPS web API and shows whether it is provisioned. A click
' sends the entered provisioning key, reads the server's time, signs a config request with the
' returned private key, then copies identity and config into the shared g_objSettings and saves
' them. Both loading the form and every click, whether it succeeds or fails, end by refreshing the
' status labels from g_objSettings.
Imports System.Drawing
Imports ProofOfDelivery.ValtatiaGps

Public Class frmSettingsGpsProvisioning
    Private Sub frmSettingsGpsProvisioning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateForm()
    End Sub

    Private Sub PopulateForm()
        ' Counts as provisioned only when both a non-empty device ID and a non-empty password are
        ' stored.
        If (g_objSettings.GpsDeviceID <> Guid.Empty) AndAlso (g_objSettings.GpsDevicePassword.Length > 0) Then
            lblDeviceStatus.Text = "Device Status: Provisioned"
            lblDeviceID.Text = "Device ID: " & g_objSettings.GpsDeviceID.ToString

        Else
            lblDeviceStatus.Text = "Device Status: Not provisioned"
            lblDeviceID.Text = "Device ID: (Unknown)"
        End If
    End Sub

    Private Sub butProvision_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProvision.Click
        Using apiClient As New ValtatiaGps.API
            apiClient.Url = g_objSettings.GpsValtatiaApiUrl

            Try
                Dim provisionData As DeviceProvisionData = apiClient.ProvisionDevice(txtProvisioningKey.Text)
                Dim timestamp As DateTime = apiClient.GetTimeDate
                ' The same server timestamp is applied to the system clock and hashed with the
                ' private key, so the config request is signed with server time, not local time.
                SetSystemDateTime(timestamp)
                Dim signedTimestamp As String = clsSecurity.CreateTemporalSaltedHash(provisionData.PrivateKey, timestamp)
                Dim deviceParams As DeviceParameters = apiClient.GetDeviceConfig(signedTimestamp, provisionData.DeviceID)

                ' An exception from any earlier call leaves g_objSettings unchanged.
                g_objSettings.GpsDeviceID = provisionData.DeviceID
                g_objSettings.GpsDevicePassword = provisionData.PrivateKey
                g_objSettings.DeviceName = provisionData.DeviceName

                g_objSettings.ContractorMode = deviceParams.ContractorMode
                ' The config gives intervals as whole seconds, e.g. 30 becomes a 30-second
                ' TimeSpan.
                g_objSettings.GpsSampleInterval = TimeSpan.FromSeconds(deviceParams.GpsSampleInterval)
                g_objSettings.GpsUploadInterval = TimeSpan.FromSeconds(deviceParams.GpsUploadInterval)

                g_objSettings.SyncAddress = deviceParams.MasterServer
                g_objSettings.DeviceName = deviceParams.Name

                ' Cleared first so the sync list holds only the servers from this config rather
                ' than adding to old entries.
                g_objSettings.SyncSources.Clear()
                For Each currentServer As ConfiguredServer In deviceParams.Servers
                    g_objSettings.SyncSources.Add(New clsSettings.SyncSource(currentServer.Name, currentServer.Prefix, currentServer.Url, True))
                Next

                g_objSettings.SaveSettings()

                lblError.Text = "Provisioning successful."
                lblError.ForeColor = SystemColors.ControlText
            Catch ex As Exception
                lblError.Text = "Error: " & ex.Message
                MsgBox(ex.GetType.Name & ": " & ex.Message)
                lblError.ForeColor = Color.Red
            End Try
        End Using
        PopulateForm()

    End Sub
End Class
