' Stand-in for HandHeldProducts.Embedded.Camera, the Honeywell handheld's camera (a device). A snap
' writes a blank JPEG to the file named and raises the camera's success event.
Imports System.Drawing

Namespace HandHeldProducts.Embedded.Camera

    Public Enum JPGQuality
        Low
        Medium
        High
    End Enum

    Public Class CameraException
        Inherits Exception
    End Class

    Public Class CameraAssembly
        Implements IDisposable

        Public Enum CameraTaskCodes
            CAMERA_SNAP_SUCCESSFUL
        End Enum

        Public Class CameraEventArgs
            Inherits EventArgs

            Public Property TaskCode As CameraTaskCodes
        End Class

        Public Event CameraEvent(ByVal sender As Object, ByVal e As CameraEventArgs)

        Public Sub Connect(ByVal hWnd As IntPtr, ByVal objReserved1 As Object, ByVal objReserved2 As Object)
        End Sub

        ''' <summary>
        ''' Empty here, so no preview appears, whereas the real camera shows a live preview.
        ''' </summary>
        Public Sub StartPreview()
        End Sub

        Public Sub StopPreview()
        End Sub

        Public Sub SetResolution(ByVal intResolution As Integer)
        End Sub

        ''' <summary>
        ''' Quality is ignored in this stub.
        ''' </summary>
        Public Sub SnapPicture(ByVal strFileName As String, ByVal jqQuality As JPGQuality)
            Using bmpBlank As New Bitmap(640, 480)
                Graphics.FromImage(bmpBlank).Clear(Color.White)
                bmpBlank.Save(strFileName, Imaging.ImageFormat.Jpeg)
            End Using
            RaiseEvent CameraEvent(Me, New CameraEventArgs With {.TaskCode = CameraTaskCodes.CAMERA_SNAP_SUCCESSFUL})
        End Sub

        Public Sub Disconnect()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
