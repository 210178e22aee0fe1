Imports System.Net
Imports System.IO
Imports Microsoft.Win32
Imports System.Linq

Module modDependancies

    ''' <summary>
    ''' Checks the installed-package list in the registry. Only when the device type is Intermec and
    ''' the library is missing does it offer to download and install it. Returns False when the user
    ''' declines or the download or install throws, and True otherwise.
    ''' </summary>
    Public Function CheckDependancies() As Boolean

        Dim objKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Apps")
        ' Installed packages appear as subkey names under Software\Apps. LINQ's Contains needs an
        ' exact, case-sensitive match.
        Dim blnCNxDshowSetupIsInstalled As Boolean = objKey.GetSubKeyNames.Contains("Intermec Technologies Inc. CNxDshowSetup")
        objKey.Close()

        If g_objSettings.DeviceType = clsSettings.DeviceTypeEnum.Intermec AndAlso blnCNxDshowSetupIsInstalled = False Then
            'Download CNxDshow.cab and install it
            If DownloadAndInstallCabFile("Intermec DShow Library", "http://www.updates.example/SoftwareUpdates/Plant_Control_System/POD_Mobile/CNxDShow.CAB") = False Then
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Asks the user first. On Yes, it streams strUrl to \Temp\temp.CAB and installs it. Any
    ''' exception, including an IOException from InstallCabFile, shows "Download failed." and
    ''' returns False.
    ''' </summary>
    Private Function DownloadAndInstallCabFile(ByVal strSoftwareName As String, ByVal strUrl As String) As Boolean

        If MsgBox(strSoftwareName & " not found. Download it?", MsgBoxStyle.YesNo, "Dependancy Check") = MsgBoxResult.Yes Then

            Cursor.Current = Cursors.WaitCursor
            Try

                Dim objRequest As HttpWebRequest

                objRequest = HttpWebRequest.Create(strUrl)
                Using objResponse As HttpWebResponse = objRequest.GetResponse()

                    If objResponse.StatusCode = HttpStatusCode.OK Then

                        ' The 4 KB buffer is refilled until Read returns 0 at the end of the
                        ' stream. The final zero-length Write adds nothing to the file.
                        Dim myBuffer(4095) As Byte
                        Dim byteGrabbed As Integer
                        ' File.Create overwrites any earlier temp.CAB. The Using blocks close the
                        ' file before the installer runs, so the installer can open it.
                        Using myWriter As FileStream = File.Create("\Temp\temp.CAB")
                            Using objStream = objResponse.GetResponseStream()
                                Do
                                    byteGrabbed = objStream.Read(myBuffer, 0, myBuffer.Length)
                                    myWriter.Write(myBuffer, 0, byteGrabbed)
                                Loop Until byteGrabbed = 0
                            End Using
                        End Using

                        InstallCabFile("\Temp\temp.CAB")

                    End If

                End Using

                Cursor.Current = Cursors.Default
                Return True

            Catch ex As Exception
                MsgBox("Download failed.", MsgBoxStyle.Critical, "Dependancy Check")
                Cursor.Current = Cursors.Default
                Return False
            End Try
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Runs the Windows CE cab installer with no UI, quoting the path so that spaces survive. It
    ''' blocks until the installer exits and turns a nonzero exit code into an IOException for the
    ''' caller's Catch.
    ''' </summary>
    Private Sub InstallCabFile(ByVal strCabFile As String)

        Using objProcess As New Process

            With objProcess
                .StartInfo.FileName = "\windows\wceload.exe"
                .StartInfo.Arguments = "/noui """ & strCabFile & """"
                .StartInfo.UseShellExecute = True
                .Start()
                .WaitForExit()
                If .ExitCode <> 0 Then
                    Throw New System.IO.IOException("Failed to install CAB file. Exit Code = " & .ExitCode)
                End If
            End With

        End Using

    End Sub



End Module
