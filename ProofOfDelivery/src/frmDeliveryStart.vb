' Shows a delivery's order number, invoice number, carton count and hook count from a DataRow the
' caller sets, which must be assigned before Load because Load reads it. Each captured photo gets
' a picture record, and its ID is collected. Next passes the row and those IDs to the quantities
' dialog and sets this form's result to OK only when that dialog returns OK.
Imports System.IO

Public Class frmDeliveryStart

    Private m_drRow As DataRow

    Public Property DataRow() As DataRow
        Get
            Return m_drRow
        End Get
        Set(ByVal value As DataRow)
            m_drRow = value
        End Set
    End Property

    ''' <summary>
    ''' IDs of the picture records inserted while this form is open, in capture order. The same list
    ''' instance goes to the next form.
    ''' </summary>
    Private m_lstPictureIDs As New List(Of Integer)

    Private Sub frmDeliveryStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Populate()
    End Sub

    Private Sub butPhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPhotos.Click

        Dim strPhotoFile As String = GetPhotoFileName(m_drRow.Item("InvoiceNo"))
        Dim strPhotoFolder As String = GetPhotoFolder()
        Dim flPhoto As New IO.FileInfo(IO.Path.Combine(strPhotoFolder, strPhotoFile))

        ' Try to capture photo.
        Try

            ' Capture photo.
            If Not CapturePhoto(flPhoto.FullName) Then Exit Sub

            ' Insert picture record. 
            Dim intPictureID As Integer = clsDbPicture.Insert(g_intVehicleID, g_intEmployeeID, Nothing, Nothing, m_drRow.Item("CompanyName"), m_drRow.Item("InvoiceNo"), DateTime.Now, flPhoto.Name)
            m_lstPictureIDs.Add(intPictureID)

            ' Populate.
            Populate()

        Catch ex As Exception

            ' Alert.
            MsgBox("Photo capture failed. " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Take Photo")

        End Try

    End Sub

    Private Sub butNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNext.Click

        ' Navigate to next form.
        Using frmDeliveryQuantities As New frmDeliveryQuantities

            frmDeliveryQuantities.DataRow = m_drRow
            frmDeliveryQuantities.PictureIDs = m_lstPictureIDs
            ' If the quantities dialog is cancelled, this form stays open so more photos can be
            ' taken.
            If frmDeliveryQuantities.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            Me.DialogResult = Windows.Forms.DialogResult.OK

        End Using

    End Sub

    ''' <summary>
    ''' Runs on load and after each photo. The four columns need non-null values, since each is
    ''' converted to text.
    ''' </summary>
    Private Sub Populate()

        lblOrderNumber.Text = m_drRow.Item("OrderNumber")
        lblInvoiceNo.Text = m_drRow.Item("InvoiceNo")
        lblCartonCount.Text = m_drRow.Item("CartonCount")
        lblHookCount.Text = m_drRow.Item("HookCount")

    End Sub

End Class
