Imports System.Data.SqlServerCe

''' <summary>
''' Downloads the orders of one sync source into the Order table, each with the source's prefix as
''' its Source.
''' </summary>
Public Class clsDataDownloadUpdateTask
    Inherits clsUpdateTask

    Private m_strPrefix As String
    Private m_strName As String
    Private m_strAddress As String

    ''' <summary>
    ''' Also passed on to the base task; the three values are kept so each run of DoWork can open
    ''' its own clsUpdateSource.
    ''' </summary>
    Public Sub New(ByVal strPrefix As String, ByVal strName As String, ByVal strAddress As String)
        MyBase.New(strName)

        m_strPrefix = strPrefix
        m_strName = strName
        m_strAddress = strAddress
    End Sub

    Protected Overrides Sub DoWork()
        UpdateStatus(ProofOfDelivery.UpdateStatus.Contacting, "Contacting server")

        ' The Using disposes the source only after every order row has been written, so the
        ' service and its key stay usable for the whole download.
        Using objSource As New clsUpdateSource(m_strPrefix, m_strName, m_strAddress)
            objSource.Initialize()

            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Setting time")

            Dim dtServerTime As DateTime = objSource.TimestampUTC
            ' Device UTC is read here, before the clock is set on the next line, so the pair holds
            ' the old clock against the server's. For example, a device at 10:00:00 with the
            ' server at 10:02:30 passes both, then jumps 2.5 minutes.
            objSource.TimeclockUpdating(DateTime.UtcNow, dtServerTime)
            SetSystemDateTime(dtServerTime)

            UpdateStatus(ProofOfDelivery.UpdateStatus.Processing, "Downloading orders")
            ' Only the orders the server returns for this source's key are fetched.
            Using dtOrders As DataTable = objSource.SyncService.GetOrderDataTable(objSource.Key)
                ' One connection for all rows, held under the lock so no other insert comes between.
                SyncLock g_objDatabaseLockObj
                    Using scConnection As SqlCeConnection = SQLCEConnect()
                        For Each drRow As DataRow In dtOrders.Rows
                            ' Each column goes through CInt, CStr, CDate or CBool, which throw on
                            ' DBNull. A null in any row ends the task with the rows before it
                            ' already inserted.
                            clsDbOrder.Insert(scConnection, CInt(drRow("OrderID")), m_strPrefix, CInt(drRow("DeliveryID")), CInt(drRow("VehicleID")), CInt(drRow("EmployeeID")), _
                                CDate(drRow("OrderDate")), CInt(drRow("Priority")), CStr(drRow("CompanyName")), CStr(drRow("DeliverAddress")), CStr(drRow("DeliverSuburb")), _
                                CStr(drRow("DeliverState")), CStr(drRow("DeliverPostCode")), CStr(drRow("Instructions")), CStr(drRow("OrderNumber")), CStr(drRow("InvoiceNo")), _
                                CInt(drRow("CartonCount")), CInt(drRow("HookCount")), CBool(drRow("OrderComplete")))
                        Next
                        scConnection.Close()
                    End Using
                End SyncLock
            End Using
        End Using

        ' Reached only when every step above returned without throwing.
        UpdateStatus(ProofOfDelivery.UpdateStatus.Complete, "Complete")
    End Sub
End Class
