Imports System.Data.SqlServerCe
Imports System.IO

''' <summary>
''' Uploads the deliveries made for one sync source, those whose Source is its prefix, with their
''' photos and scanned items, and when asked its returns. A delivery is marked uploaded, and its photos
''' removed, only after the server has taken it.
''' </summary>
Public Class clsDataUploadUpdateTask
    Inherits clsUpdateTask

    Private m_strPrefix As String
    Private m_strName As String
    Private m_strAddress As String

    ''' <summary>
    ''' Also sends the returns grouped under this source's prefix, which no other task sends.
    ''' </summary>
    Public Property UploadReturns As Boolean

    Public Sub New(ByVal strPrefix As String, ByVal strName As String, ByVal strAddress As String)
        MyBase.New(strName)

        m_strPrefix = strPrefix
        m_strName = strName
        m_strAddress = strAddress
    End Sub

    ''' <summary>
    ''' Each delivery goes through the same order: export its photos, list its scanned items,
    ''' upload, mark it uploaded, then delete its pictures. If the upload throws, the delivery stays
    ''' unmarked with its photos in place, so a later run sends it again.
    ''' </summary>
    Protected Overrides Sub DoWork()
        UpdateStatus(ProofOfDelivery.UpdateStatus.Contacting, "Contacting server")

        Using objSource As New clsUpdateSource(m_strPrefix, m_strName, m_strAddress)
            objSource.Initialize()

            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Setting time")

            ' Server time is read and the device clock recorded before the clock is changed, as in
            ' the download task.
            Dim dtServerTime As DateTime = objSource.TimestampUTC
            objSource.TimeclockUpdating(DateTime.UtcNow, dtServerTime)
            SetSystemDateTime(dtServerTime)

            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Uploading deliveries")
            Using scConnection As SqlCeConnection = SQLCEConnect()
                ' Only deliveries not yet uploaded and whose Source is this prefix are selected,
                ' so deliveries belonging to another source are left for that source's task.
                Using dtEvents As DataTable = clsDbDeliveryEvent.SelectDataTable(scConnection, SQLCECreateParameter("@DeliveryUploaded", False), SQLCECreateParameter("@Source", m_strPrefix))
                    For Each drEvent As DataRow In dtEvents.Rows
                        Dim intEventID As Integer = CInt(drEvent("DeliveryEventID"))

                        ' This table is both sent with the delivery and used afterwards to choose
                        ' which picture rows and files to delete.
                        Using dtPhotos As DataTable = clsMasterDataUpdateTask.ExportPhotos(scConnection, SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intEventID))
                            ' A delivery with no scanned items gives an empty array rather than
                            ' Nothing.
                            Dim astrItems() As String = (From drItem As DataRow In clsDbDeliveryItems.SelectDataTable(scConnection, SQLCECreateParameter("@DeliveryEventID", intEventID)).Rows _
                                                         Select CStr(drItem("ItemIdentifier"))).ToArray

                            objSource.SyncService.UploadOrder2(objSource.Key, DataRowToArray(drEvent, dtEvents), dtPhotos, astrItems)
                            ' Once this flag is set, the selection above no longer returns the
                            ' delivery on later runs.
                            clsDbDeliveryEvent.Update(scConnection, intEventID, SQLCECreateParameter("@DeliveryUploaded", True))
                            For Each drPhoto As DataRow In dtPhotos.Rows
                                ' The row is deleted before the file. Any exception from deleting
                                ' the file is swallowed, so a file that cannot be deleted stays on
                                ' disk, while its row is already gone.
                                clsDbPicture.Delete(scConnection, CInt(drPhoto.Item("PictureID")))
                                Try
                                    File.Delete(Path.Combine(GetPhotoFolder, CStr(drPhoto.Item("FileName"))))
                                Catch ex As Exception

                                End Try
                            Next
                        End Using
                    Next
                End Using
                scConnection.Close()
            End Using

            ' Returns are sent after all deliveries, using the same source and therefore the same
            ' key. Only tasks with UploadReturns set send them.
            If UploadReturns Then
                UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Uploading returns")
                clsMasterDataUpdateTask.SendReturns(objSource)
            End If
        End Using

        ' The task is reported Complete only when no upload or database step threw.
        UpdateStatus(ProofOfDelivery.UpdateStatus.Complete, "Complete")
    End Sub
End Class
