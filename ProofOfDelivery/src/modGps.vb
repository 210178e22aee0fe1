Imports System.Threading

''' <summary>
''' GPS tracking: every sample interval the receiver is read and a fix stored in the Gps table;
''' every upload interval the stored fixes go to the destination the settings choose and are removed.
''' Both run on timer threads.
''' </summary>
Module modGps

    Public GpsLocked As Boolean
    Public GpsUploadError As Boolean
    Public GpsUploadStatus As String = "Not uploaded"

    Private m_grReceiver As New Gps.GpsReceiver
    Private m_tSample As New Timer(AddressOf SampleGps)
    Private m_tUpload As New Timer(AddressOf UploadGps)
    Private m_objUploadLock As New Object

    ''' <summary>
    ''' (Re)starts sampling at tsInterval and uploading at the settings' GpsUploadInterval. A zero
    ''' interval stops that timer.
    ''' </summary>
    Public Sub SetGpsSampleTimer(ByVal tsInterval As TimeSpan)
        m_tSample.Change(TimerPeriod(tsInterval), TimerPeriod(tsInterval))
        m_tUpload.Change(TimerPeriod(g_objSettings.GpsUploadInterval), TimerPeriod(g_objSettings.GpsUploadInterval))
    End Sub

    Private Function TimerPeriod(ByVal tsInterval As TimeSpan) As TimeSpan
        If tsInterval > TimeSpan.Zero Then Return tsInterval
        Return Timeout.InfiniteTimeSpan
    End Function

    Friend Sub SampleGps(ByVal state As Object)
        Dim dblLatitude, dblLongitude As Double

        GpsLocked = m_grReceiver.ReadFix(dblLatitude, dblLongitude)
        If GpsLocked Then
            clsDbGps.Insert(g_intEmployeeID, DateTime.UtcNow, dblLatitude, dblLongitude)
        End If
    End Sub

    Friend Sub UploadGps(ByVal state As Object)
        SyncLock m_objUploadLock
            Try
                Using dtGps As DataTable = clsDbGps.SelectDataTable()
                    If dtGps.Rows.Count = 0 Then Return

                    Select Case g_objSettings.GpsDestination
                        Case clsSettings.GpsUploadDestination.CompanyServer
                            Using objService As New DeliverySyncService.DeliverySyncService
                                objService.Url = g_objSettings.SyncAddress
                                objService.UploadGps(g_objSettings.DeviceName, dtGps)
                            End Using
                        Case clsSettings.GpsUploadDestination.ValtatiaGPS
                            Using objService As New ValtatiaGps.API
                                objService.Url = g_objSettings.GpsValtatiaApiUrl
                                ' The key is made as the settings sync makes it, from the service's time.
                                Dim strKey As String = clsSecurity.CreateTemporalSaltedHash(g_objSettings.GpsDevicePassword, objService.GetTimeDate)
                                objService.UploadGpsData(strKey, g_objSettings.GpsDeviceID, _
                                    (From drRow As DataRow In dtGps.Rows Select New ValtatiaGps.GpsEntry With { _
                                        .TimestampUTC = drRow("TimeStampUTC"), _
                                        .EmployeeNumber = drRow("EmployeeID"), _
                                        .Latitude = drRow("Latitude"), _
                                        .Longitude = drRow("Longitude")}).ToArray)
                            End Using
                    End Select

                    For Each drRow As DataRow In dtGps.Rows
                        clsDbGps.Delete(CInt(drRow("GpsID")))
                    Next
                    GpsUploadError = False
                    GpsUploadStatus = "Uploaded " & dtGps.Rows.Count & " at " & Now.ToShortTimeString
                End Using
            Catch ex As Exception
                GpsUploadError = True
                GpsUploadStatus = ex.Message
            End Try
        End SyncLock
    End Sub

End Module
