''' <summary>
''' Pulls the device configuration from the ValtatiaGps API, writes it into g_objSettings and saves
''' the settings. It runs only when an API URL is set and the GPS destination is ValtatiaGPS;
''' otherwise it reports no status at all.
''' </summary>
Public Class clsUpdateSettingsTask
    Inherits clsUpdateTask

    Public Sub New()
        MyBase.New("Update Settings")
    End Sub

    Protected Overrides Sub DoWork()
        If g_objSettings.GpsValtatiaApiUrl.Length > 0 And g_objSettings.GpsDestination = clsSettings.GpsUploadDestination.ValtatiaGPS Then
            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Syncing settings")

            Using objWebService As New ValtatiaGps.API
                Dim valtatiaConfig As ValtatiaGps.DeviceParameters
                Dim dtValtatiaTime As DateTime
                Dim strKey As String

                objWebService.Url = g_objSettings.GpsValtatiaApiUrl
                dtValtatiaTime = objWebService.GetTimeDate
                ' The request key is built from the device password and the API's own time, which
                ' is why the time is fetched first.
                strKey = clsSecurity.CreateTemporalSaltedHash(g_objSettings.GpsDevicePassword, dtValtatiaTime)

                valtatiaConfig = objWebService.GetDeviceConfig(strKey, g_objSettings.GpsDeviceID)

                g_objSettings.ContractorMode = valtatiaConfig.ContractorMode
                ' Both intervals arrive in seconds, so a value of 30 becomes a TimeSpan of
                ' 00:00:30.
                g_objSettings.GpsSampleInterval = TimeSpan.FromSeconds(valtatiaConfig.GpsSampleInterval)
                g_objSettings.GpsUploadInterval = TimeSpan.FromSeconds(valtatiaConfig.GpsUploadInterval)
                g_objSettings.SyncAddress = valtatiaConfig.MasterServer
                g_objSettings.DeviceName = valtatiaConfig.Name

                ' The source list is rebuilt from the server's list, so any locally added source
                ' disappears. ExportReturns then groups returns by the new prefixes.
                g_objSettings.SyncSources.Clear()
                For Each valtatiaServer As ValtatiaGps.ConfiguredServer In valtatiaConfig.Servers
                    g_objSettings.SyncSources.Add(New clsSettings.SyncSource(valtatiaServer.Name, valtatiaServer.Prefix, valtatiaServer.Url, True))
                Next
                g_objSettings.SaveSettings()
            End Using

            UpdateStatus(ProofOfDelivery.UpdateStatus.Complete, "Complete")
        End If
    End Sub
End Class
