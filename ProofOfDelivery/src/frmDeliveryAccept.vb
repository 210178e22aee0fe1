' Shows a delivery's order details and captured signature for confirmation, and on acceptance
' saves the delivery event, its delivered items and photo links, then marks the order complete and
' runs an order-upload sync. Callers must set DataRow, PhotoIDs and DeliveryEvent before the form
' loads, because Load calls Populate, which reads both the row and the event.
Imports System.Data.SqlServerCe

Public Class frmDeliveryAccept

    Private m_drRow As DataRow
    Private m_lstPhotoIDs As List(Of Integer)
    Private m_derDeliveryEvent As clsDbDeliveryEvent.DeliveryEventRecord

    Public Property DataRow() As DataRow
        Get
            Return m_drRow
        End Get
        Set(ByVal value As DataRow)
            m_drRow = value
        End Set
    End Property

    Public Property PhotoIDs() As List(Of Integer)
        Get
            Return m_lstPhotoIDs
        End Get
        Set(ByVal value As List(Of Integer))
            m_lstPhotoIDs = value
        End Set
    End Property

    Public Property DeliveryEvent() As clsDbDeliveryEvent.DeliveryEventRecord
        Get
            Return m_derDeliveryEvent
        End Get
        Set(ByVal value As clsDbDeliveryEvent.DeliveryEventRecord)
            m_derDeliveryEvent = value
        End Set
    End Property

    Private Sub frmDeliveryAccept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Populate()

    End Sub

    Private Sub butAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAccept.Click

        ' The signature is read back from the pad, so any edits made after Populate are what get
        ' saved.
        Dim bteSignature() As Byte = scSignature.GetSignatureData()
        Dim intDeliveryEventID As Integer
        Dim intOrderEntryID As Integer
        Dim sqlParams() As SqlCeParameter

        m_derDeliveryEvent.AcceptSignature = bteSignature
        m_derDeliveryEvent.AcceptTimestamp = DateTime.Now()
        m_derDeliveryEvent.DeliverEmployeeID = g_intEmployeeID

        ' The returned event ID is the key that the item rows and photo updates below attach to,
        ' so the insert must come first.
        intDeliveryEventID = clsDbDeliveryEvent.InsertRecord(m_derDeliveryEvent)

        For Each strDeliveredItem As String In m_derDeliveryEvent.DeliveredItems
            clsDbDeliveryItems.Insert(intDeliveryEventID, strDeliveredItem)
        Next

        ' An empty list skips this loop, but a list that is Nothing makes For Each throw.
        For Each intPhotoID As Integer In m_lstPhotoIDs
            ReDim sqlParams(0)
            sqlParams(0) = SQLCECreateParameter("@DeliveryEventID", SqlDbType.Int, intDeliveryEventID)
            clsDbPicture.Update(intPhotoID, sqlParams)
        Next

        ' The order is marked complete only after its event, items and photos are stored.
        intOrderEntryID = CInt(m_drRow("OrderEntryID"))

        ReDim sqlParams(0)
        sqlParams(0) = SQLCECreateParameter("@OrderComplete", True)
        clsDbOrder.Update(intOrderEntryID, sqlParams)

        ' Setting the in-memory row as well keeps the caller's data matching the database without
        ' a reload.
        m_drRow("OrderComplete") = True

        Using frmNext As New frmSync
            frmNext.UpdateSoftware = False
            frmNext.DownloadVehicles = False
            frmNext.DownloadEmployees = False
            frmNext.DownloadPaymentTypes = False

            frmNext.DownloadOrders = False
            ' Of the flags set here, only UploadOrders is True.
            frmNext.UploadOrders = True
            frmNext.UploadReturns = False

            frmNext.UploadPhotos = False
            frmNext.DownloadReturnTemplates = False

            frmNext.ShowDialog()
        End Using

        ' Setting DialogResult on a modally shown form closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Public Sub Populate()

        rlCompany.Text = CStr(m_drRow("CompanyName"))
        rlInvoiceNum.Text = CStr(m_drRow("InvoiceNo"))
        rlOrderNum.Text = CStr(m_drRow("OrderNumber"))

        rlCompany.Text = CStr(m_drRow("CompanyName"))

        rlName.Text = m_derDeliveryEvent.AcceptPerson
        rlHookCount.Text = CStr(m_derDeliveryEvent.DeliveredHookCount)
        rlCartonCount.Text = CStr(m_derDeliveryEvent.DeliveredCartonCount)

        ' A missing or zero-length signature is skipped, leaving the pad blank.
        If Not (m_derDeliveryEvent.AcceptSignature Is Nothing) AndAlso (m_derDeliveryEvent.AcceptSignature.Length > 0) Then
            scSignature.SetSignatureData(m_derDeliveryEvent.AcceptSignature)
        End If

    End Sub

End Class
