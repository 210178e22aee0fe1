' Synchronises the device with one sync source. It opens a clsUpdateSource for the given prefix,
' name and address and sets the device clock from the server. It then uploads pending returns and
' loose photos, and replaces the local vehicle, employee, payment type and return template tables
' with the server's lists. Each step is gated by its Boolean property and reports progress through
' UpdateStatus. Uploads delete the local database row and photo file only after the server call
' returns, so a call that throws leaves that item on the device. The shared helpers group returns
' by invoice prefix and attach photo bytes read from the photo folder.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Web.Services.Protocols
Imports System.Windows.Forms

Public Class clsMasterDataUpdateTask
    Inherits clsUpdateTask

    ''' <summary>
    ''' Each Download/Upload flag defaults to True; setting one False before the task runs makes
    ''' DoWork skip that step.
    ''' </summary>
    Private m_blnDownloadVehicles As Boolean = True
    Public Property DownloadVehicles() As Boolean
        Get
            Return m_blnDownloadVehicles
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadVehicles = value
        End Set
    End Property

    Private m_blnDownloadEmployees As Boolean = True
    Public Property DownloadEmployees() As Boolean
        Get
            Return m_blnDownloadEmployees
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadEmployees = value
        End Set
    End Property

    Private m_blnDownloadPaymentTypes As Boolean = True
    Public Property DownloadPaymentTypes() As Boolean
        Get
            Return m_blnDownloadPaymentTypes
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadPaymentTypes = value
        End Set
    End Property

    Private m_blnUploadReturns As Boolean = True
    Public Property UploadReturns() As Boolean
        Get
            Return m_blnUploadReturns
        End Get
        Set(ByVal value As Boolean)
            m_blnUploadReturns = value
        End Set
    End Property

    Private m_blnUploadPhotos As Boolean = True
    Public Property UploadPhotos() As Boolean
        Get
            Return m_blnUploadPhotos
        End Get
        Set(ByVal value As Boolean)
            m_blnUploadPhotos = value
        End Set
    End Property

    Private m_blnDownloadReturnTemplates As Boolean = True
    Public Property DownloadReturnTemplates() As Boolean
        Get
            Return m_blnDownloadReturnTemplates
        End Get
        Set(ByVal value As Boolean)
            m_blnDownloadReturnTemplates = value
        End Set
    End Property

    ''' <summary>
    ''' Kept to build the clsUpdateSource in DoWork; the prefix also decides which group of returns
    ''' SendReturns uploads.
    ''' </summary>
    Private m_strPrefix As String
    Private m_strName As String
    Private m_strAddress As String

    Public Sub New(ByVal strPrefix As String, ByVal strName As String, ByVal strAddress As String)
        ' The source name doubles as the task name handed to the base class.
        MyBase.New(strName)

        m_strPrefix = strPrefix
        m_strName = strName
        m_strAddress = strAddress
    End Sub

    Protected Overrides Sub DoWork()
        UpdateStatus(ProofOfDelivery.UpdateStatus.Contacting, "Contacting server")

        ' The source and the web service proxy it owns last for the whole sync and are disposed
        ' when this Using block ends, after the template step.
        Using objSource As New clsUpdateSource(m_strPrefix, m_strName, m_strAddress)
            ' Initialize must come first: it fetches the server time that TimestampUTC and every
            ' Key are derived from.
            objSource.Initialize()

            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Setting time")

            Dim dtServerTime As DateTime = objSource.TimestampUTC
            ' The old clock is read before SetSystemDateTime changes it, so the source can shift
            ' its sample time by the same jump; e.g. device at 10:00:05 and server at 10:05:05
            ' move the sample time forward five minutes.
            objSource.TimeclockUpdating(DateTime.UtcNow, dtServerTime)
            SetSystemDateTime(dtServerTime)

            ' Only returns whose invoice number matches this source's prefix are sent here.
            ' Returns for other prefixes stay in the database for their own source's upload task
            ' (clsDataUploadUpdateTask), which sends them through SendReturns too.
            If m_blnUploadReturns Then
                UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Uploading returns")
                SendReturns(objSource)
            End If

            If m_blnUploadPhotos Then
                UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Uploading photos")
                Using scConnection As SqlCeConnection = SQLCEConnect()
                    Using dtModifiedPhotos As DataTable = ExportGeneralPhotos(scConnection)
                        For Each drPhoto As DataRow In dtModifiedPhotos.Rows
                            ' Photos go up one at a time. The row and file are removed only after
                            ' UploadPhoto returns, so an exception here ends DoWork with this
                            ' photo and the later ones still on the device.
                            objSource.SyncService.UploadPhoto(objSource.Key, DataRowToArray(drPhoto, dtModifiedPhotos))
                            clsDbPicture.Delete(scConnection, CInt(drPhoto.Item("PictureID")))
                            ' File removal errors are swallowed so a locked or missing file does
                            ' not stop the remaining uploads; the database row is already gone by
                            ' this point.
                            Try
                                File.Delete(Path.Combine(GetPhotoFolder(), CStr(drPhoto.Item("FileName"))))
                            Catch ex As Exception

                            End Try
                        Next
                    End Using
                    scConnection.Close()
                End Using
            End If

            If m_blnDownloadVehicles Then
                UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Downloading vehicles")
                ' Each download replaces its local table wholesale, and Key is recomputed for each
                ' call from the current timestamp.
                Using dtVehicles As DataTable = objSource.SyncService.GetVehicleDataTable(objSource.Key)
                    ImportVehicle(dtVehicles)
                End Using
            End If

            If m_blnDownloadEmployees Then
                UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Downloading employees")
                Using dtEmployees As DataTable = objSource.SyncService.GetEmployeeDataTable(objSource.Key)
                    ImportEmployee(dtEmployees)
                End Using
            End If

            If m_blnDownloadPaymentTypes Then
                UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Downloading payment types")
                Using dtTypes As DataTable = objSource.SyncService.GetPaymentTypeDataTable(objSource.Key)
                    ImportPaymentTypes(dtTypes)
                End Using
            End If

            ' A failure while fetching or importing return templates is caught here, so the task
            ' still reports Complete; the earlier steps have no such guard, and a failure in one
            ' of them ends the task.
            Try
                If m_blnDownloadReturnTemplates Then
                    UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Downloading return templates")
                    Using dtTemplates As DataTable = objSource.SyncService.GetReturnTemplateDataTable(objSource.Key)
                        ImportReturnTemplates(dtTemplates)
                    End Using
                End If
            Catch ex As Exception

            End Try

        End Using

        UpdateStatus(ProofOfDelivery.UpdateStatus.Complete, "Complete")
    End Sub

    ''' <summary>
    ''' Sends the returns grouped under the source's prefix, each with its photos, and deletes them
    ''' from the device once the server has taken them.
    ''' </summary>
    Friend Shared Sub SendReturns(ByVal objSource As clsUpdateSource)
        Using scConnection As SqlCeConnection = SQLCEConnect()
            Dim dctReturns As Dictionary(Of String, DataTable) = ExportReturns(scConnection)
            ' Only the group keyed by this source's prefix is sent; if no pending return matched
            ' that prefix, nothing is uploaded.
            If dctReturns.ContainsKey(objSource.Prefix) Then
                Using dtReturns As DataTable = dctReturns.Item(objSource.Prefix)
                    For Each drReturn As DataRow In dtReturns.Rows
                        ' The photo rows are read before the return is deleted, so their
                        ' PictureIDs and file names are still at hand for the clean-up below.
                        Using dtPhotos As DataTable = ExportPhotos(scConnection, SQLCECreateParameter("@ReturnID", SqlDbType.Int, CInt(drReturn("ReturnID"))))
                            objSource.SyncService.UploadReturn(objSource.Key, DataRowToArray(drReturn, dtReturns), dtPhotos)
                            ' Deletion follows the upload, so an UploadReturn that throws leaves
                            ' this return and its photos for a later run.
                            clsDbReturns.Delete(scConnection, CInt(drReturn("ReturnID")))
                            For Each drPhoto As DataRow In dtPhotos.Rows
                                clsDbPicture.Delete(scConnection, CInt(drPhoto.Item("PictureID")))
                                Try
                                    File.Delete(Path.Combine(GetPhotoFolder, CStr(drPhoto.Item("FileName"))))
                                Catch ex As Exception

                                End Try

                            Next
                        End Using
                    Next
                End Using
            End If
            scConnection.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Allocates a buffer of exactly the file's length and reads into it with one call. A
    ''' zero-length file gives an empty array, and a file longer than Integer.MaxValue bytes makes
    ''' CInt throw OverflowException.
    ''' </summary>
    Private Shared Function ReadFileBytes(ByVal strFileName As String) As Byte()
        Dim intSize As Integer = CInt(New FileInfo(strFileName).Length)
        Dim bteImage(intSize - 1) As Byte

        Using objFile As New FileStream(strFileName, FileMode.Open)
            objFile.Read(bteImage, 0, intSize)
        End Using

        Return bteImage
    End Function

    ''' <summary>
    ''' Groups every return not marked uploaded by the first SyncSources prefix its InvoiceNo starts
    ''' with, in settings order; e.g. with prefixes "A" then "AB", invoice "AB12" goes under "A". A
    ''' return that matches no prefix keeps the default key "".
    ''' </summary>
    Private Shared Function ExportReturns(ByVal scConnection As SqlCeConnection) As Dictionary(Of String, DataTable)
        Dim dctReturns As New Dictionary(Of String, DataTable)

        Using dtTable As DataTable = clsDbReturns.SelectDataTable(scConnection, New SqlCeParameter() {SQLCECreateParameter("@ReturnUploaded", False)})
            For Each drRow As DataRow In dtTable.Rows
                Dim strPrefix As String = ""
                For Each objSource As clsSettings.SyncSource In g_objSettings.SyncSources
                    If CStr(drRow.Item("InvoiceNo")).StartsWith(objSource.Prefix) Then
                        strPrefix = objSource.Prefix
                        Exit For
                    End If
                Next
                If dctReturns.ContainsKey(strPrefix) = False Then
                    ' Each group gets its own table with the same column names and types, so rows
                    ' can be copied in by ItemArray.
                    Dim dtReturns As New DataTable("Returns")

                    For Each objCol As DataColumn In dtTable.Columns
                        dtReturns.Columns.Add(objCol.ColumnName, objCol.DataType)
                    Next

                    dctReturns.Add(strPrefix, dtReturns)
                End If
                dctReturns(strPrefix).Rows.Add(drRow.ItemArray)
            Next
        End Using

        ' ReturnUploaded is dropped from the groups keyed by a configured prefix before they are
        ' uploaded; the unmatched group keeps it.
        For Each objSource As clsSettings.SyncSource In g_objSettings.SyncSources
            If dctReturns.ContainsKey(objSource.Prefix) Then
                dctReturns(objSource.Prefix).Columns.Remove("ReturnUploaded")
            End If
        Next

        Return dctReturns
    End Function

    ''' <summary>
    ''' The lock is held across Clear and every insert, so other code locking g_objDatabaseLockObj
    ''' never sees a half-filled table. An empty server table leaves the local one empty.
    ''' </summary>
    Private Sub ImportVehicle(ByVal dtTable As DataTable)
        SyncLock g_objDatabaseLockObj
            Using scConnection As SqlCeConnection = SQLCEConnect()
                clsDbVehicle.Clear(scConnection)
                For Each drRow As DataRow In dtTable.Rows
                    clsDbVehicle.Insert(scConnection, CInt(drRow.Item("VehicleID")), _
                        CStr(drRow.Item("VehicleName")) _
                        )
                Next
            End Using
        End SyncLock
    End Sub

    ''' <summary>
    ''' Same replace-all pattern as vehicles; the password hash and salt arrive as byte arrays and
    ''' are stored as received.
    ''' </summary>
    Private Sub ImportEmployee(ByVal dtTable As DataTable)
        SyncLock g_objDatabaseLockObj
            Using scConnection As SqlCeConnection = SQLCEConnect()
                clsDbEmployee.Clear(scConnection)
                For Each drRow As DataRow In dtTable.Rows
                    clsDbEmployee.Insert(scConnection, CInt(drRow.Item("EmployeeID")), _
                        CStr(drRow.Item("EmployeeName")), _
                        CType(drRow.Item("EmployeePasswordHash"), Byte()), _
                        CType(drRow.Item("EmployeePasswordSalt"), Byte()) _
                        )
                Next
            End Using
        End SyncLock
    End Sub

    ''' <summary>
    ''' Same replace-all pattern, under the same lock.
    ''' </summary>
    Private Sub ImportPaymentTypes(ByVal dtTable As DataTable)
        SyncLock g_objDatabaseLockObj
            Using scConnection As SqlCeConnection = SQLCEConnect()
                clsDbPaymentType.Clear(scConnection)
                For Each drRow As DataRow In dtTable.Rows
                    clsDbPaymentType.Insert(scConnection, CInt(drRow.Item("PaymentTypeID")), _
                        CStr(drRow.Item("PaymentName")) _
                        )
                Next
            End Using
        End SyncLock
    End Sub

    ''' <summary>
    ''' Same replace-all pattern, under the same lock.
    ''' </summary>
    Private Sub ImportReturnTemplates(ByVal dtTable As DataTable)
        SyncLock g_objDatabaseLockObj
            Using scConnection As SqlCeConnection = SQLCEConnect()
                clsDbReturnTemplate.Clear(scConnection)
                For Each drRow As DataRow In dtTable.Rows
                    clsDbReturnTemplate.Insert(scConnection, CInt(drRow.Item("ReturnTemplateID")), _
                        CStr(drRow.Item("ReturnTemplateText")) _
                        )
                Next
            End Using
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads the pictures spFilter selects (a return's or a delivery event's) and adds the file
    ''' contents to each picture row as "Image". The ID columns are dropped before upload, while
    ''' FileName stays in the table.
    ''' </summary>
    Friend Shared Function ExportPhotos(ByVal scConnection As SqlCeConnection, ByVal spFilter As SqlCeParameter) As DataTable
        ' The caller owns the returned table; SendReturns disposes it after the upload.
        Dim dtPicture As DataTable = clsDbPicture.SelectDataTable(scConnection, New SqlCeParameter() {spFilter})

        dtPicture.Columns.Add(New DataColumn("Image", GetType(Byte())))

        For Each drRow As DataRow In dtPicture.Rows
            Try
                drRow.Item("Image") = ReadFileBytes(Path.Combine(GetPhotoFolder(), CStr(drRow.Item("FileName"))))
            Catch ex As FileNotFoundException
                drRow.Item("Image") = New Byte() {}
            End Try
        Next

        dtPicture.Columns.Remove("DeliveryEventID")
        dtPicture.Columns.Remove("ReturnID")

        Return dtPicture
    End Function

    Private Function ExportGeneralPhotos(ByVal scConnection As SqlCeConnection) As DataTable
        Dim dtPicture As DataTable = clsDbPicture.SelectDataTable(scConnection, New SqlCeParameter() {SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, DBNull.Value), SQLCECreateParameter("@ReturnID", SqlDbType.Int, DBNull.Value)})
        dtPicture.Columns.Add(New DataColumn("Image", GetType(Byte())))

        For Each drRow As DataRow In dtPicture.Rows
            Try
                drRow.Item("Image") = ReadFileBytes(Path.Combine(GetPhotoFolder(), CStr(drRow.Item("FileName"))))
            Catch ex As FileNotFoundException
                drRow.Item("Image") = New Byte() {}
            End Try
        Next

        dtPicture.Columns.Remove("DeliveryEventID")
        dtPicture.Columns.Remove("ReturnID")

        Return dtPicture
    End Function
End Class
