Public Class DependencyTests

    ''' <summary>
    ''' Needs www.updates.example, the address the start downloads from, mapped to this machine
    ''' (.ci/run maps it), and the CAB installer stand-in as \windows\wceload.exe.
    ''' </summary>
    <Fact>
    Public Sub AnIntermecWithoutItsCameraLibrary_DownloadsAndInstallsIt_AndWithItAsksNothing()
        ' The registry keys as start.sh and the README make them: Mono's registry names a key created
        ' through it in lower case, where the start looks for the installer's own spelling.
        Dim strApps As String = "/etc/mono/registry/LocalMachine/software/apps"
        Dim strCameraKey As String = Path.Combine(strApps, "Intermec Technologies Inc. CNxDshowSetup")
        g_objSettings = New clsSettings With {.DeviceType = clsSettings.DeviceTypeEnum.Intermec}
        Directory.CreateDirectory(strApps)
        If Directory.Exists(strCameraKey) Then Directory.Delete(strCameraKey)
        Directory.CreateDirectory("/Temp")
        File.Delete("/Temp/CNxDShow.dll")

        Using objServer As New OfficeServer(80)
            Dim strFolder As String = Path.Combine(objServer.DataFolder, "files", "SoftwareUpdates", "Plant_Control_System", "POD_Mobile")
            Directory.CreateDirectory(strFolder)
            File.WriteAllText(Path.Combine(strFolder, "CNxDShow.dll"), "camera library")
            Process.Start(New ProcessStartInfo("gcab", "-c CNxDShow.CAB CNxDShow.dll") With {.WorkingDirectory = strFolder, .UseShellExecute = False}).WaitForExit()

            Assert.Equal({"Intermec DShow Library not found. Download it?Dependancy Check"}, AnswerDialogs(Sub() Assert.True(CheckDependancies())))
            Assert.Equal("camera library", File.ReadAllText("/Temp/CNxDShow.dll"))
        End Using

        Directory.CreateDirectory(strCameraKey)
        Assert.Empty(AnswerDialogs(Sub() Assert.True(CheckDependancies())))
        Directory.Delete(strCameraKey)
    End Sub

End Class
