' Stand-in for Intermec.Multimedia.Camera, the Intermec handheld's camera (a device). A snapshot
' writes a blank JPEG as SnapshotFile.Directory\SnapshotFile.Filename.jpg and raises SnapshotEvent.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace Intermec.Multimedia

    Public Class Camera
        Implements IDisposable

        Public Enum ImageResolutionType
            Standard
            High
        End Enum

        Public Enum PictureBoxUpdateType
            Overlay
        End Enum

        Public Enum ImageType
            JPG
        End Enum

        Public Enum SnapshotStatus
            Successful
        End Enum

        Public Class SnapshotFileSettings
            Public Property Directory As String
            Public Property Filename As String
            Public Property ImageFormatType As ImageType
            Public Property ImageResolution As ImageResolutionType
            Public Property JPGQuality As Integer
        End Class

        Public Class SnapshotArgs
            Inherits EventArgs

            Public Property Status As SnapshotStatus
            Public Property Filename As String
        End Class

        Public Event SnapshotEvent(ByVal sender As Object, ByVal snArgs As SnapshotArgs)

        Public Property PictureBoxUpdate As PictureBoxUpdateType
        Public ReadOnly Property SnapshotFile As New SnapshotFileSettings
        Public Property Streaming As Boolean
        Public Property DisplayCameraInfo As Boolean

        ''' <summary>
        ''' Both arguments are ignored here, so nothing is previewed in the picture box, unlike the
        ''' real camera.
        ''' </summary>
        Public Sub New(ByVal pbPreview As PictureBox, ByVal irtResolution As ImageResolutionType)
        End Sub

        ''' <summary>
        ''' Always a 640 by 480 blank image, ignoring the resolution argument and SnapshotFile's
        ''' quality, where the real camera captures at those settings.
        ''' </summary>
        Public Sub Snapshot(ByVal irtResolution As ImageResolutionType)
            Dim strFile As String = SnapshotFile.Directory & "\" & SnapshotFile.Filename & ".jpg"
            Directory.CreateDirectory(SnapshotFile.Directory)
            Using bmpBlank As New Bitmap(640, 480)
                Graphics.FromImage(bmpBlank).Clear(Color.White)
                ' Through a managed stream, so the device path maps as every other file's does.
                Using fsFile As New FileStream(strFile, FileMode.Create)
                    bmpBlank.Save(fsFile, Imaging.ImageFormat.Jpeg)
                End Using
            End Using
            RaiseEvent SnapshotEvent(Me, New SnapshotArgs With {.Status = SnapshotStatus.Successful, .Filename = strFile})
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
