Imports System.Xml

''' <summary>
''' Handles the main processing for the stand-alone installer.
''' </summary>
Public Class frmUpdate

    Public Shared Sub Main()
        Application.Run(My.Forms.frmUpdate)
    End Sub

    ''' <summary>
    ''' Sets the current status text to display on screen.
    ''' </summary>
    ''' <param name="strText">Status text to display.</param>
    Public Sub SetProgress(ByVal strText As String)
        lblStatus.Text = strText
        Me.Refresh()
    End Sub

    Private Sub timStartTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timStartTimer.Tick
        Me.timStartTimer.Enabled = False
        Call DoInstall()
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Performs the main installation procedure.
    ''' </summary>
    ''' <remarks>Call this method to install the program, which should have already been downloaded to a temp location.</remarks>
    Private Sub DoInstall()
        Call SetProgress("Initializing...")
        'Get our installation directory. The update assembly should be located inside our main folder.
        Dim strInstallDir As String
        Try
            strInstallDir = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Catch Ex As Exception
            MsgBox("Install Failed!" & vbNewLine & "Failed to get installer path.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.MsgBoxSetForeground, "Install Error")
            Return
        End Try
        'Load the XML doc where we should have installation information.
        Dim xmlInstall As Xml.XmlDocument, xeInstall As XmlElement
        Try
            xmlInstall = New Xml.XmlDocument()
            'Do not resolve external resources
            xmlInstall.XmlResolver = Nothing
            xmlInstall.Load(IO.Path.Combine(strInstallDir, "update.xml"))
            xeInstall = xmlInstall.DocumentElement
            If xeInstall.Name <> "update" Then
                MsgBox("Install Failed!" & vbNewLine & "Install settings are the wrong format.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.MsgBoxSetForeground, "Install Error")
                Return
            End If
        Catch Ex As Exception
            MsgBox("Install Failed!" & vbNewLine & "Unable to load install settings.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.MsgBoxSetForeground, "Install Error")
            Return
        End Try

        'Wait for the main process to close
        Try
            If Not xeInstall("pid") Is Nothing Then
                Call SetProgress("Closing application...")
                Using proOld As Process = Process.GetProcessById(xeInstall("pid").InnerText)
                    If Not proOld Is Nothing Then
                        If Not proOld.WaitForExit(10000) Then
                            proOld.Kill()
                        End If
                    End If
                End Using
            End If
        Catch Ex As Exception
            'Ignore errors
        End Try

        'Install program from CAB file
        Call SetProgress("Installing application...")
        Try
            Dim cabInstall As New clsCabInstaller(IO.Path.Combine(strInstallDir, "install.cab"))
            cabInstall.Install()
        Catch Ex As Exception
            'Error installing CAB file
            MsgBox("Install Failed!" & vbNewLine & "Unable to install application files." & vbNewLine & Ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.MsgBoxSetForeground, "Install Error")
            Return
        End Try

        'Delete our CAB file and update XML.
        Try
            IO.File.Delete(IO.Path.Combine(strInstallDir, "install.cab"))
            IO.File.Delete(IO.Path.Combine(strInstallDir, "update.xml"))
        Catch Ex As Exception
            'Failed to clean up, ignore this
        End Try

        'Restart the application
        Try
            If Not xeInstall("appstart") Is Nothing Then
                Call SetProgress("Starting application...")
                'Wait two seconds to allow the system to finish starting up all services
                System.Threading.Thread.Sleep(2000)
                Using proStart As New Process()
                    With proStart
                        .StartInfo.FileName = xeInstall("appstart").InnerText
                        .StartInfo.UseShellExecute = False
                        .StartInfo.WorkingDirectory = New IO.FileInfo(xeInstall("appstart").InnerText).DirectoryName
                        .Start()
                    End With
                End Using
            End If
        Catch Ex As Exception
            'No application to start, or failed to start it.
            MsgBox("Install Failed!" & vbNewLine & "Unable to start application.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.MsgBoxSetForeground, "Install Error")
            Return
        End Try
    End Sub
End Class
