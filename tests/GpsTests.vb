''' <summary>
''' Checks that GPS fixes are sampled into the local database and then uploaded, either to the
''' office server as UploadGps or to the tracking service as UploadGpsData, and that a failed upload
''' keeps them. Each test calls NewDatabase for fresh settings and tables. It points the settings at
''' an OfficeServer, feeds fixes through SetUpReceiver, then calls SampleGps and UploadGps with
''' Nothing. It checks the stored rows, the lock and error flags, and the calls the server recorded.
''' POD_GPS_FIXES is process-wide, so each test sets or clears it before sampling.
''' </summary>
Public Class GpsTests

    ''' <summary>
    ''' Writes one "latitude longitude" fix per line to a temporary file and names that file in
    ''' POD_GPS_FIXES.
    ''' </summary>
    Private Shared Sub SetUpReceiver(ByVal ParamArray astrFixes() As String)
        Dim strFixes As String = Path.GetTempFileName()
        File.WriteAllLines(strFixes, astrFixes)
        Environment.SetEnvironmentVariable("POD_GPS_FIXES", strFixes)
    End Sub

    <Fact>
    Public Sub GpsFixes_AreStored_AndUploadedToTheCompanyServer()
        Using objServer As New OfficeServer
            NewDatabase()
            g_objSettings.SyncAddress = objServer.Url
            g_objSettings.DeviceName = "Van 4"
            SetUpReceiver("-33.86 151.2", "-33.87 151.21")

            ' Three samples from two fixes store -33.86, -33.87 and -33.87, so once the lines run
            ' out the last fix is stored again.
            modGps.SampleGps(Nothing)
            modGps.SampleGps(Nothing)
            modGps.SampleGps(Nothing)

            Assert.True(GpsLocked)
            Assert.Equal({-33.86, -33.87, -33.87}, From drFix As DataRow In clsDbGps.SelectDataTable().Rows Select CDbl(drFix("Latitude")))
            ' A successful upload empties the local table and makes exactly one call carrying the
            ' device name and the fixes.
            modGps.UploadGps(Nothing)
            Assert.False(GpsUploadError)
            Assert.Empty(clsDbGps.SelectDataTable().Rows)
            Dim strReceived As String = Assert.Single(objServer.Received())
            Assert.StartsWith("UploadGps:", strReceived)
            Assert.Contains("Van 4", strReceived)
            Assert.Contains("<Longitude>151.21</Longitude>", strReceived)
        End Using
    End Sub

    <Fact>
    Public Sub GpsFixes_GoToTheTrackingService_WhenItIsTheDestination()
        Using objServer As New OfficeServer
            NewDatabase()
            Dim objDevice As ValtatiaGps.DeviceProvisionData = New ValtatiaGps.API With {.Url = objServer.Url}.ProvisionDevice("PROVISION-1")
            g_objSettings.GpsDestination = clsSettings.GpsUploadDestination.ValtatiaGPS
            g_objSettings.GpsValtatiaApiUrl = objServer.Url
            g_objSettings.GpsDeviceID = objDevice.DeviceID
            SetUpReceiver("-33.86 151.2")
            modGps.SampleGps(Nothing)

            modGps.UploadGps(Nothing)

            Assert.False(GpsUploadError)
            Dim strReceived As String = Assert.Single(objServer.Received())
            Assert.StartsWith("UploadGpsData:", strReceived)
            Assert.Contains(objDevice.DeviceID.ToString, strReceived)
            Assert.Contains("<Latitude>-33.86</Latitude>", strReceived)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutAFix_NothingIsStored_AndAFailedUploadKeepsTheFixes()
        NewDatabase()
        ' A free port with no listener, so the upload below fails.
        g_objSettings.SyncAddress = "http://127.0.0.1:" & FreePort() & "/"
        ' With the variable cleared there is no fix, so sampling stores nothing and the lock stays
        ' off.
        Environment.SetEnvironmentVariable("POD_GPS_FIXES", Nothing)
        modGps.SampleGps(Nothing)
        Assert.False(GpsLocked)
        Assert.Empty(clsDbGps.SelectDataTable().Rows)

        SetUpReceiver("1 2")
        modGps.SampleGps(Nothing)
        modGps.UploadGps(Nothing)

        ' The failure sets the error flag and leaves the single sampled row in place for a later
        ' upload.
        Assert.True(GpsUploadError)
        Assert.Single(clsDbGps.SelectDataTable().Rows)
    End Sub

End Class
