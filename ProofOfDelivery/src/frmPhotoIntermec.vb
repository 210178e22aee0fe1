Imports System
Imports System.IO
Imports Intermec.Multimedia.Camera


''' <summary>
''' Modal form that shows a live camera preview and, on a tap or on the snap button, takes a
''' high-resolution JPEG, moves it to FileName and closes with OK. Callers set FileName before
''' calling ShowDialog.
''' </summary>
Public Class frmPhotoIntermec

    ''' <summary>
    ''' The camera is created in the constructor and disposed on Closing. WithEvents lets
    ''' m_cImager_SnapshotEvent receive each snapshot result.
    ''' </summary>
    Private WithEvents m_cImager As Intermec.Multimedia.Camera
    ''' <summary>
    ''' Target path for the photo. It must be set before a snapshot completes, because the snapshot
    ''' handler moves the saved file to this path.
    ''' </summary>
    Private m_strFileName As String
    Public Property FileName() As String
        Get
            Return m_strFileName
        End Get
        Set(ByVal value As String)
            m_strFileName = value
        End Set
    End Property

    Public Sub New()
        Me.InitializeComponent()

        Try
            ' Initialize the camera
            Me.m_cImager = New Intermec.Multimedia.Camera(Me.pbCamera, Intermec.Multimedia.Camera.ImageResolutionType.Standard)
            Me.m_cImager.PictureBoxUpdate = Intermec.Multimedia.Camera.PictureBoxUpdateType.Overlay
            ' Each snapshot is first written to \Temp under the name "picture" and then moved to
            ' FileName.
            Me.m_cImager.SnapshotFile.Directory = "\Temp" ' whatever path you want for the thumbnail
            Me.m_cImager.SnapshotFile.Filename = "picture"
            Me.m_cImager.SnapshotFile.ImageFormatType = Intermec.Multimedia.Camera.ImageType.JPG
            Me.m_cImager.SnapshotFile.ImageResolution = Intermec.Multimedia.Camera.ImageResolutionType.High
            Me.m_cImager.SnapshotFile.JPGQuality = 80
            Me.m_cImager.Streaming = True
            Me.m_cImager.DisplayCameraInfo = False

        Catch ex As Exception
            ' If camera setup throws, the user sees the reason and the form closes without a
            ' photo.
            MsgBox("Failed to start camera: " & ex.Message, MsgBoxStyle.Critical, "Take Photo")
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs on every close, whether OK or cancelled, so the camera is released each time. Any error
    ''' here is ignored so that closing still completes.
    ''' </summary>
    Private Sub frmPhotoIntermec_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' reset and release the camera object - MUST do to fully release the camera!!!
            Me.m_cImager.Dispose()
            Me.m_cImager = Nothing
        Catch ex As Exception
            ' ignore
        End Try
    End Sub

    Private Sub CapturePhoto()
        ' The outcome is reported through SnapshotEvent, not returned here.
        Me.m_cImager.Snapshot(Intermec.Multimedia.Camera.ImageResolutionType.High)
    End Sub

    ''' <summary>
    ''' One handler covers taps on the form, the preview and the snap button, so any of them takes
    ''' the photo. The wait cursor shows only while Snapshot is called, and errors leave the form
    ''' open.
    ''' </summary>
    Private Sub frmPhotoIntermec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click, pbCamera.Click, butSnap.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.CapturePhoto()
        Catch ex As Exception
            ' ignore
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' On success, the photo is moved and DialogResult is set to OK, which closes the modal form
    ''' and makes ShowDialog return OK. On failure, the status is shown and the form stays open for
    ''' another try.
    ''' </summary>
    Private Sub m_cImager_SnapshotEvent(ByVal sender As Object, ByVal snArgs As Intermec.Multimedia.Camera.SnapshotArgs) Handles m_cImager.SnapshotEvent

        If snArgs.Status = Intermec.Multimedia.Camera.SnapshotStatus.Successful Then
            ' File.Move throws when a file already exists at the target, so FileName must name a
            ' file that is not yet present.
            File.Move(snArgs.Filename, m_strFileName)
            Me.DialogResult = DialogResult.OK
        Else
            MsgBox("Photo capture failed: " + snArgs.Status.ToString, MsgBoxStyle.Critical, "Take Photo")
        End If

    End Sub

End Class
