Imports OpenNETCF.Drawing
Module modPhoto

    ''' <summary>
    ''' Opens the camera form for the configured device type with strFileName as the target. Returns
    ''' True only when the form closed with OK. Device types with no form return False without
    ''' showing anything.
    ''' </summary>
    Public Function CapturePhoto(ByVal strFileName As String)

        Select Case g_objSettings.DeviceType
            Case clsSettings.DeviceTypeEnum.Honeywell
                Using objFrm As New frmPhotoHoneywell
                    objFrm.FileName = strFileName
                    Return (objFrm.ShowDialog() = DialogResult.OK)
                End Using
            Case clsSettings.DeviceTypeEnum.Intermec
                Using objFrm As New frmPhotoIntermec
                    objFrm.FileName = strFileName
                    Return (objFrm.ShowDialog() = DialogResult.OK)
                End Using
            Case Else
                Return False
        End Select

    End Function

End Module
