''' <summary>
''' Collects photos for a return record, then saves the return and uploads it. Callers must set
''' ReturnRecord before showing the form, because Load reads it straight away. Each photo is
''' captured to a file and inserted as a picture row, and its ID is added to the record's PhotoIDs.
''' Done then inserts the return, links every collected picture to the new return ID, and runs a
''' sync that only uploads returns and photos.
''' </summary>
Public Class frmReturnPhotos
    Private m_rrReturn As clsDbReturns.ReturnRecord

    Public Property ReturnRecord() As clsDbReturns.ReturnRecord
        Get
            Return m_rrReturn
        End Get
        Set(ByVal value As clsDbReturns.ReturnRecord)
            m_rrReturn = value
        End Set
    End Property

    Private Sub frmReturnPhotos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblInvoiceNo.Text = m_rrReturn.InvoiceNo
        lblCompany.Text = m_rrReturn.CompanyName
    End Sub

    Private Sub butDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDone.Click
        Dim intRID As Integer

        ' The return is inserted first because its new ID is what each picture row gets linked to.
        intRID = clsDbReturns.Insert(m_rrReturn)

        ' With no photos taken, this loop does nothing and the sync still runs.
        For Each intPID As Integer In m_rrReturn.PhotoIDs
            Dim cpParam(0) As SqlServerCe.SqlCeParameter
            cpParam(0) = modDatabase.SQLCECreateParameter("@ReturnID", SqlDbType.Int, intRID)
            clsDbPicture.Update(intPID, cpParam)
        Next intPID

        'Sync.
        Using frmSync As New frmSync
            ' Every download and the software update are turned off, so the dialog only pushes the
            ' new return and its pictures.
            frmSync.UpdateSoftware = False
            frmSync.DownloadVehicles = False
            frmSync.DownloadEmployees = False
            frmSync.DownloadPaymentTypes = False
            frmSync.DownloadOrders = False
            frmSync.UploadOrders = False
            frmSync.UploadReturns = True
            frmSync.UploadPhotos = True
            frmSync.DownloadReturnTemplates = False

            frmSync.ShowDialog()
        End Using
    End Sub

    Private Sub butPhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPhotos.Click
        Dim strFileName As String
        Dim strFolder As String
        Dim fiPhoto As IO.FileInfo
        Dim intPID As Integer

        strFileName = modGeneral.GetPhotoFileName(m_rrReturn.InvoiceNo)
        strFolder = modGeneral.GetPhotoFolder()
        fiPhoto = New IO.FileInfo(IO.Path.Combine(strFolder, strFileName))

        Try
            ' A False result ends the handler without adding a picture row or ID.
            If Not CapturePhoto(fiPhoto.FullName) Then Exit Sub

            ' Only the file name is stored; the folder comes from GetPhotoFolder.
            intPID = clsDbPicture.Insert(g_intVehicleID, g_intEmployeeID, Nothing, Nothing, m_rrReturn.CompanyName, m_rrReturn.InvoiceNo, Date.Now, fiPhoto.Name)
            m_rrReturn.PhotoIDs.Add(intPID)
        Catch ex As Exception
            MsgBox("Photo capture failed. " & ex.Message, MsgBoxStyle.Critical, "Take Photo")
        End Try
    End Sub
End Class
