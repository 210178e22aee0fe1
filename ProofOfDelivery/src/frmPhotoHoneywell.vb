' Shows a live camera preview in the pbCamera picture box and saves one JPEG snapshot to the path
' in FileName, which the caller must set before capturing. Load creates and connects the camera,
' and the first Activated starts the preview and sets m_blnInitialized. That flag gates clicks on
' the form, the picture box or butSnap, which call CapturePhoto. The camera's snap-successful
' event then stops the preview and sets DialogResult to OK, and Closing disconnects and disposes
' the camera.
Imports System.IO
Imports HandHeldProducts.Embedded.Camera
Imports System.ComponentModel

Public Class frmPhotoHoneywell
    Private WithEvents m_CamHoneywell As CameraAssembly
    Private m_strFileName As String
    Private m_blnInitialized As Boolean

    Public Property FileName() As String
        Get
            Return m_strFileName
        End Get
        Set(ByVal Value As String)
            m_strFileName = Value
        End Set
    End Property

    Private Sub frmPhotoHoneywell_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Create and connect the CameraAssembly object
            m_CamHoneywell = New CameraAssembly
            m_CamHoneywell.Connect(pbCamera.Handle, Nothing, Nothing)

        Catch ex As CameraException
            MessageBox.Show("Failed to start camera: " & ex.Message)
            ' Setting the flag here makes Activated skip StartPreview on a camera that failed to
            ' connect.
            m_blnInitialized = True
            Me.Close()
        End Try

    End Sub

    Private Sub frmPhotoHoneywell_Closing(ByVal sender As Object, _
           ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            ' Errors are swallowed so the form still closes when the camera was never created or
            ' connected.
            m_CamHoneywell.Disconnect()
            m_CamHoneywell.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmPhotoHoneywell_Activated(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles MyBase.Activated

        If Not m_blnInitialized Then
            ' Pending window messages are processed first so the form is shown before the preview
            ' starts.
            Application.DoEvents()
            Try
                m_CamHoneywell.StartPreview()
            Catch ex As Exception
            End Try
            m_blnInitialized = True
        End If

    End Sub

    Private Sub CapturePhoto()
        ' Set the picture resolution
        m_CamHoneywell.SetResolution(4)

        ' Snap the picture and save it to the file
        m_CamHoneywell.SnapPicture(m_strFileName, JPGQuality.High)

        ' Clicks are ignored after a snap until the next Activated restarts the preview and sets
        ' the flag again.
        m_blnInitialized = False
    End Sub

    Private Sub frmPhotoHoneywell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Click, pbCamera.Click, butSnap.Click

        If m_blnInitialized Then
            Try
                Windows.Forms.Cursor.Current = Cursors.WaitCursor
                CapturePhoto()
            Catch ex As Exception
            Finally
                Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If

    End Sub

    Private Sub m_CamHoneywell_CameraEvent(ByVal sender As Object, _
            ByVal e As CameraAssembly.CameraEventArgs) Handles m_CamHoneywell.CameraEvent

        ' The dialog result is set here on confirmation from the camera, not in CapturePhoto.
        If (e.TaskCode = CameraAssembly.CameraTaskCodes.CAMERA_SNAP_SUCCESSFUL) Then
            m_CamHoneywell.StopPreview()
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

End Class
